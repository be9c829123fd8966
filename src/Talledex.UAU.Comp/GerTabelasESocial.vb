' Manages the eSocial reference data kept in TabelasESocial, TabCodigoESocial and DeParaESocial.
' It refreshes that data from built-in reference lists, queries it, saves rows behind permission
' checks, and deletes rows only after dependency checks. The Atualiza* methods take a list from
' the shared TabelasDeReferencia or CodigosDeReferencia instance and pass it to
' GerTabelaReferencia or GerCodigoReferencia, which do the writing. Saves first look the row up by
' its key, then insert or alter it, each path gated by the user's inclusion or alteration
' permission on FLDADOSFUNCIONARIO. Errors are rethrown to the caller rather than handled.
Imports System.Text
Imports Talledex.UAU.Comp.Seguranca
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

''' <summary>
''' ComClass exposes the public members of this class to COM clients, so renaming a public member or
''' changing its signature also changes the COM interface those clients bind to.
''' </summary>
<ComClass()>
Public Class GerTabelasESocial
    Implements IDisposable

    ''' <summary>
    ''' One shared source of TabelasESocial reference lists for the whole instance; each Atualiza*
    ''' method asks it for a list and passes that list straight to a writer.
    ''' </summary>
    Private tabReferencia As New TabelasDeReferencia
    ''' <summary>
    ''' Shared source of the TabCodigoESocial lists (kinship, race, instruction level and others).
    ''' They are written by gerCodigoRef and also read by AtualizaCodigosDependentes to decide which
    ''' codes still exist.
    ''' </summary>
    Private codReferencia As New CodigosDeReferencia
    ''' <summary>
    ''' Writer for TabelasESocial lists. Most Atualiza* methods return its GravarTabelaReferencia
    ''' result unchanged, so success and messages come from this object.
    ''' </summary>
    Private gerTabelaFef As New GerTabelaReferencia
    ''' <summary>
    ''' Writer for TabCodigoESocial lists, used by AtualizarTabelaCodigoESocial and
    ''' AtualizaMotivoAfastamentoSEFIP. AtualizaCodigosDependentes declares a local variable with
    ''' the same name that hides this field.
    ''' </summary>
    Private gerCodigoRef As New GerCodigoReferencia

    ''' <summary>
    ''' Value of the active/inactive column that marks a row as active. Queries compare AtInat_tes
    ''' and AtInat_tces with it, while ConsultarTabelasESocialPorTipoTabela uses 1 for the inactive
    ''' case.
    ''' </summary>
    Private Const ATIVO As Integer = 0

#Region "Métodos Privados TabelasESocial"

    ''' <summary>
    ''' Builds a fresh, active TabelasESocialInfo stamped with the current time and user. The
    ''' chemical-agent, biological-material and observation columns are explicitly set to null so
    ''' the new row does not carry unset values; observation is filled only when non-empty text is
    ''' passed.
    ''' </summary>
    Private Function CarregarInfoTabESocial(codigo As String, descricao As String, tipo As Integer, usuario As String, Optional observacao As String = "") As Repositorio.TabelasESocialInfo
        Dim infoTabela As New Repositorio.TabelasESocialInfo
        Try
            With infoTabela
                .DataAlt_tes = Now
                ' The replacement "Suporte" is mixed case, unlike the "SUPORTE" used by
                ' CarregaInfoCodigoESocial and AtualizaDeParaDependentes, so audit columns can
                ' hold both spellings.
                If usuario = "" Then usuario = "Suporte"
                .UsrAlt_tes = usuario
                .AtInat_tes = False

                .SetColumnNull(.ColumnNames.CodAgenteQuimico_tes)
                .SetColumnNull(.ColumnNames.MaterialBiologico_tes)
                .SetColumnNull(.ColumnNames.TipoAgenteQuimico_tes)
                .SetColumnNull(.ColumnNames.Observacao_tes)
                If observacao <> String.Empty Then .Observacao_tes = observacao

                .TipoTabela_tes = tipo
                .Codigo_tes = codigo
                .Descricao_tes = descricao
            End With

            Return infoTabela
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Métodos Públicos TabelasESocial"

    ''' <summary>
    ''' Each Atualiza* method in this region follows one pattern: build the list for one table from
    ''' tabReferencia and return the result of GravarTabelaReferencia for the given user. Only the
    ''' source list and, in a few methods, the writer call differ.
    ''' </summary>
    Public Function AtualizaNacao(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.Nacao(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function AtualizaNaturezaLesao(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.NaturezaLesao(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function AtualizaGeradoraDoencaProfissional(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.AgentesCausadoresSituacoesGeradora(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function AtualizaAgenteCausadorCAT(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.AgentesCausadoresDoAcidenteDeTrabalho(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function AtualizaParteCorpoAtingida(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.PartesDoCorpoAtingida(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function AtualizaTipoLogradouro(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.TipoLogradouro(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function AtualizaNaturezaRubrica(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.NaturezaRubricas(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' The MotivosDesligamento list is built twice, once for the dedicated GravarMotivoDesligamento
    ''' write and once for the generic table write, and the dedicated write runs first. The method
    ''' builds its own Sucesso = True result and ignores the ResultadoExecucao returned by both
    ''' calls, so a failure reaches the caller only when it is raised as an exception.
    ''' </summary>
    Public Function AtualizaMotivoDesligamento(usuario As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = True

            gerTabelaFef.GravarMotivoDesligamento(tabReferencia.MotivosDesligamento(), usuario)

            gerTabelaFef.GravarTabelaReferencia(tabReferencia.MotivosDesligamento(), usuario)

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Unlike its eSocial counterpart below, this writes the list from codReferencia into
    ''' TabCodigoESocial through gerCodigoRef.
    ''' </summary>
    Public Function AtualizaMotivoAfastamentoSEFIP(usuario As String) As ResultadoExecucao

        Try
            Return gerCodigoRef.GravarTabelaDeCodigo(codReferencia.MotivoAfastamento(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Writes the eSocial list from tabReferencia into TabelasESocial through the generic writer.
    ''' The bare Throw here rethrows the exception unchanged.
    ''' </summary>
    Public Function AtualizaMotivoAfastamentoeSocial(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.MotivoAfastamento(), usuario)
        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function AtualizaTipoLotacao(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.TiposLotacoesTributarias(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function AtualizaClassificacaoTributaria(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.ClassificacoesTributaria(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function AtualizaAposentadoriaEspecial(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.AposentadoriaEspecial(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function AtualizaMotivosCessacaoBeneficiosPrevidenciarios(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.CessacaoBeneficio(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function AtualizaTabelaProcedimentosDiagnosticos(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.ProcedimentosDiagnosticos(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Uses the dedicated GravarTipoEvento writer rather than GravarTabelaReferencia.
    ''' </summary>
    Public Function AtualizaTipoEvento(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTipoEvento(tabReferencia.TipoEvento(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    Public Function AtualizaTreinamentosCapacitacao(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.TreinamentosCapacitacao(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function


    Public Function AtualizaAgentesNocivosEAtividades(usuario As String) As ResultadoExecucao

        Try
            Return gerTabelaFef.GravarTabelaReferencia(tabReferencia.AgentesNocivosEAtividades(), usuario)
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Brings the kinship codes (the GrauParentesco type) in TabCodigoESocial in line with the
    ''' reference list. It writes any missing codes through GravarTabelaDeCodigo, then selects the
    ''' rows of that type whose code is no longer in the list and deletes them by Num_tces. Only
    ''' when at least one row was deleted and atualizarEmUso is True are the DeParaESocial mappings
    ''' of that type converted to the new numbering. If nothing is deleted, no conversion happens
    ''' even with the flag set.
    ''' </summary>
    Public Function AtualizaCodigosDependentes(Usuario As String, atualizarEmUso As Boolean) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        ' This local instance hides the field of the same name, so the write below goes through a
        ' new writer object and not the shared one.
        Dim gerCodigoRef As New GerCodigoReferencia

        Try
            ' Despite its name, this list holds kinship entries. It exists only to extract their
            ' codes, and the Info objects in it are never saved.
            Dim listGrauInstrucao As New List(Of TabCodigoESocialInfo)
            Dim listFinal As New List(Of TabCodigoESocialInfo)
            Dim listCodExistentes As New List(Of String)
            Dim jabase As New TabCodigoESocial
            Dim sqlBase As String = ""
            Dim sqlFinal As String = ""

            ' The result starts as success and is never changed later; errors leave the method
            ' only as exceptions.
            resultado.Sucesso = True

            ' Grau Parentesco
            For Each parentesco As DTOTabela In codReferencia.TipoParentesco
                listGrauInstrucao.Add(CarregaInfoCodigoESocial(New EnumCodigoReferencia().GrauParentesco.Codigo, parentesco.Codigo, parentesco.Descricao, Usuario))
            Next

            ' The codes taken from the reference list define which rows count as current; any row
            ' of the type outside this set is treated as obsolete.
            listCodExistentes = listGrauInstrucao.Select(Function(item) item.CodESocial_tces).ToList()

            ' Joins the codes for the NOT IN clause. For the codes 01, 02 and 03 this gives
            ' 01','02','03, and the quotes around {1} in the format string turn it into
            ' ('01','02','03').
            sqlFinal = String.Join("','", listCodExistentes.ToArray())

            ' Grava o que não existe ainda
            gerCodigoRef.GravarTabelaDeCodigo(codReferencia.TipoParentesco, Usuario)

            ' Pega os que não estão existindo mais, para excluir
            sqlBase = String.Format("SELECT * FROM TabCodigoESocial " &
                                    "WHERE Tipo_tces = {0} " &
                                    "AND CodESocial_tces NOT IN ('{1}')", New EnumCodigoReferencia().GrauParentesco.Codigo, sqlFinal)

            ' Runs the raw SQL through the TabCodigoESocial data object. Each row returned carries
            ' a code of this type that the reference list no longer supplies.
            listFinal = jabase.ToList(Of TabCodigoESocialInfo)(sqlBase)

            If listFinal.Count > 0 Then

                ' Exclui os registros que não existem mais
                For Each it As TabCodigoESocialInfo In listFinal
                    ' Deletes by primary key, one row at a time, with no transaction opened here.
                    ' An exception partway through leaves the earlier rows already deleted.
                    jabase.Delete(it.Num_tces)
                Next

                If atualizarEmUso Then
                    ' Runs after the deletions, so the mapping codes are converted only once the
                    ' obsolete codes are gone from TabCodigoESocial.
                    AtualizaCodigosDependentesEmUso()
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads every DeParaESocial row of the kinship type and passes each one to
    ''' AtualizaDeParaDependentes, which converts its code and saves it. This method opens no
    ''' transaction, so an exception midway leaves the earlier rows already altered.
    ''' </summary>
    Private Sub AtualizaCodigosDependentesEmUso()
        Try
            Dim sql As String
            Dim deParaEsocialList As New List(Of DeParaESocialInfo)

            ' The type code is appended to the SQL as a number, without quotes.
            sql = "SELECT * FROM DeParaESocial WHERE Tipo_dpes = " & New EnumCodigoReferencia().GrauParentesco.Codigo

            deParaEsocialList = New DeParaESocial().ToList(Of DeParaESocialInfo)(sql)

            deParaEsocialList.ForEach(Sub(item)
                                          AtualizaDeParaDependentes(item)
                                      End Sub)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Converts one mapping's kinship code to the new numbering and saves it with Alter. For
    ''' example, "06", "07" and "08" all become "04", "12" becomes "15", and "04" becomes "08". "01"
    ''' and "02" return inside the Using block before Alter, so those rows are neither saved nor
    ''' re-stamped. Any other code, including an empty one, is set to null. ByRef means the caller's
    ''' object is changed in place.
    ''' </summary>
    Private Sub AtualizaDeParaDependentes(ByRef infoDePara As DeParaESocialInfo)
        Try
            Using db As New DeParaESocial
                With infoDePara
                    ' The mapping is not idempotent. A second run on rows already converted would
                    ' remap them again, for example "04" to "08" and then "08" back to "04", so it
                    ' must run only once on old-numbering data.
                    Select Case .CodESocial_dpes
                        Case "01", "02"
                            Return
                        Case "03", "05"
                            .CodESocial_dpes = "03"
                        Case "06", "07", "08"
                            .CodESocial_dpes = "04"
                        Case "09"
                            .CodESocial_dpes = "05"
                        Case "10"
                            .CodESocial_dpes = "06"
                        Case "11"
                            .CodESocial_dpes = "07"
                        Case "12"
                            .CodESocial_dpes = "15"
                        Case "04"
                            .CodESocial_dpes = "08"
                        Case Else
                            .SetColumnNull("CodESocial_dpes")
                    End Select

                    ' Every converted row is stamped with the current time and the fixed user
                    ' "SUPORTE", whatever user started the refresh.
                    .DataAlt_dpes = Now
                    .UsrAlt_dpes = "SUPORTE"

                End With

                db.Alter(infoDePara)

            End Using
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Loads the TabelasESocial rows of one table type in Codigo_tes order, optionally filtered by
    ''' the active flag; an empty atInat returns both active and inactive rows. For the
    ''' biological-monitoring result type it also left-joins the chemical-agent rows under the alias
    ''' TES, matching CodAgenteQuimico_tes to Codigo_tes, so each row also carries the agent's
    ''' description as DescAgQuimico_Tes.
    ''' </summary>
    Public Function ConsultarTabelasESocialPorTipoTabelaAtInatTipoConsulta(tipoTabela As String, atInat As String) As TabelasESocial
        Dim tabelas As New TabelasESocial
        Try

            With tabelas
                If tipoTabela = New EnumTabelaReferencia().ResultMonitBiologica.Codigo.GetHashCode Then
                    'Faz o join para buscar o Agente Quimico   
                    .Query.AddResultExpression("TES.Descricao_tes AS DescAgQuimico_Tes")
                    ' The join source is a subquery limited to the chemical-agent table type, so
                    ' Codigo_tes can match only agent codes. The left join keeps result rows that
                    ' have no matching agent.
                    .Joins.Add(
                            "SELECT * FROM TabelasESocial WHERE TipoTabela_tes = " &
                            New EnumTabelaReferencia().AgenteQuimico.Codigo.GetHashCode,
                            "TES",
                            JoinParameter.enumJoinType.LeftJoin)
                    .Joins("TES").CodAgenteQuimico_tes.JoinColumn = "Codigo_tes"
                End If

                .Where.TipoTabela_tes.Value = tipoTabela
                .Where.TipoTabela_tes.Operator = WhereParameter.Operand.IsNot_Null

                If atInat <> "" Then
                    .Where.AtInat_tes.Value = atInat
                End If

                .Query.AddOrderBy("Codigo_tes", WhereParameter.Dir.ASC)
            End With

            tabelas.Query.Load()

            Return tabelas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' The description is passed to the LIKE filter exactly as given, with no wildcards added here,
    ''' so a caller who wants a partial match must include the wildcards itself.
    ''' </summary>
    Public Function ConsultarTabelasESocialPorDescricao(descricao As String, tipoTabela As Integer) As TabelasESocial
        Dim tabelas As New TabelasESocial
        Try

            With tabelas
                .Where.Descricao_tes.Value = descricao
                .Where.Descricao_tes.Operator = WhereParameter.Operand.Like_
                .Where.TipoTabela_tes.Value = tipoTabela
            End With

            tabelas.Query.Load()

            Return tabelas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Finds the rows of a type whose CodAgenteQuimico_tes points to the given code.
    ''' ValidarExclusaoDoAgenteQuimico uses it to find rows that depend on a chemical agent.
    ''' </summary>
    Public Function ConsultarTabelasESocialPorAutoRelacionamento(codigo As String, tipoTabela As Integer) As TabelasESocial
        Dim tabelas As New TabelasESocial
        Try
            With tabelas
                .Where.CodAgenteQuimico_tes.Value = codigo
                .Where.TipoTabela_tes.Value = tipoTabela
            End With

            tabelas.Query.Load()

            Return tabelas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Exact match on code and table type, covering both active and inactive rows.
    ''' </summary>
    Public Function ConsultarTabelasESocialPorCodigo(codigo As String, tipoTabela As Integer) As TabelasESocial
        Dim tabelas As New TabelasESocial
        Try

            With tabelas
                .Where.Codigo_tes.Value = codigo
                .Where.TipoTabela_tes.Value = tipoTabela
            End With

            tabelas.Query.Load()

            Return tabelas
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Validation runs first and rewrites Codigo_tes and Descricao_tes on the passed object, so the
    ''' existence lookup and the write both use the rewritten values. The lookup by code and type
    ''' chooses insert or alter, and each path requires the matching permission (Inclusao or
    ''' Alteracao) for UsrAlt_tes. A denied permission adds its message and sets Sucesso to False
    ''' without writing. On success the returned object is the validator's own result.
    ''' </summary>
    Public Function GravarTabelasESocial(infoTabelasESocial As TabelasESocialInfo) As ResultadoExecucao
        Dim dados As New TabelasESocial
        Dim gerPermissoes As New GerPermissoes
        Dim validade As New ValidadePermissao
        Dim resultado As ResultadoExecucao

        Try

            resultado = ValidarGravacaoTabelasESocial(infoTabelasESocial)
            If Not resultado.Sucesso Then Return resultado

            Dim consulta = ConsultarTabelasESocialPorCodigoTipoTabela(infoTabelasESocial.Codigo_tes, infoTabelasESocial.TipoTabela_tes)

            If consulta.RowCount = 0 Then
                validade = gerPermissoes.UsuarioPossuiPermissao(infoTabelasESocial.UsrAlt_tes, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Inclusao)
                If validade.TemPermissao Then
                    InserirTabelasESocial(infoTabelasESocial)
                Else
                    resultado.AddMensagem(validade.MensValidacao)
                    resultado.Sucesso = False
                End If

            Else
                validade = gerPermissoes.UsuarioPossuiPermissao(infoTabelasESocial.UsrAlt_tes, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Alteracao)
                If validade.TemPermissao Then
                    AlterarTabelasESocial(infoTabelasESocial)
                Else
                    resultado.AddMensagem(validade.MensValidacao)
                    resultado.Sucesso = False
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirTabelasESocial(infoTabelasESocial As TabelasESocialInfo)
        Try
            Using dados As New TabelasESocial
                dados.Insert(infoTabelasESocial)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub AlterarTabelasESocial(infoTabelasESocial As TabelasESocialInfo)
        Try
            Using dados As New TabelasESocial
                dados.Alter(infoTabelasESocial)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes a TabelasESocial row after a dependency check chosen by its table type. A failing
    ''' check returns its own result and nothing is deleted. Types not listed in the Select skip the
    ''' check and are deleted directly. The four CAT-related types share ValidarDadosCAT, and the
    ''' special-retirement type uses the procedure check against ASO exams.
    ''' </summary>
    Public Function ExcluirTabelasESocial(infoTabelasESocial As TabelasESocialInfo) As ResultadoExecucao
        Dim dados As New TabelasESocial
        Dim resultado As New ResultadoExecucao
        Dim enumTabela As New EnumTabelaReferencia

        Try
            resultado.Sucesso = True
            Select Case infoTabelasESocial.TipoTabela_tes
                Case enumTabela.ClassificacaoTributaria.Codigo
                    resultado = ValidarExclusaoDaClassificacaoTributaria(infoTabelasESocial)
                Case enumTabela.ParteCorpoAtingidaCAT.Codigo, enumTabela.AgenteCausadorCAT.Codigo,
                     enumTabela.NaturezaLesao.Codigo, enumTabela.GeradoraDoencaProfissional.Codigo
                    resultado = ValidarDadosCAT(infoTabelasESocial)
                Case enumTabela.AgenteQuimico.Codigo
                    resultado = ValidarExclusaoDoAgenteQuimico(infoTabelasESocial)
                Case enumTabela.Nacao.Codigo
                    resultado = ValidarExclusaoDaNacao(infoTabelasESocial)
                Case enumTabela.AposentadoriaEspecial.Codigo
                    resultado = ValidaExclusaoProcedimento(infoTabelasESocial)
                Case enumTabela.AgentesNocivosEAtividades.Codigo
                    resultado = ValidaExclusaoAgenteNocivo(infoTabelasESocial)
            End Select

            If Not resultado.Sucesso Then Return resultado
            dados.Delete(infoTabelasESocial)

            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Métodos Privados Tabela Codigo ESocial"

    ''' <summary>
    ''' Refreshes twelve code lists through gerCodigoRef in a fixed order, ignoring the result of
    ''' each write. It then returns the result of AtualizaCodigosDependentes with conversion
    ''' enabled, so TipoParentesco is passed to GravarTabelaDeCodigo twice: once here and once
    ''' inside that call.
    ''' </summary>
    Public Function AtualizarTabelaCodigoESocial(usuario As String) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao

        Try
            With gerCodigoRef
                .GravarTabelaDeCodigo(codReferencia.Raca, usuario)
                .GravarTabelaDeCodigo(codReferencia.GrauInstrucao, usuario)
                .GravarTabelaDeCodigo(codReferencia.TipoParentesco, usuario)
                .GravarTabelaDeCodigo(codReferencia.MotivoAfastamento, usuario)
                .GravarTabelaDeCodigo(codReferencia.TiposAvisoPrevio, usuario)
                .GravarTabelaDeCodigo(codReferencia.MotivoCancelamentoAvisoPrevio, usuario)
                .GravarTabelaDeCodigo(codReferencia.TipoReintegracao, usuario)
                .GravarTabelaDeCodigo(codReferencia.TipoLocalAcidente, usuario)
                .GravarTabelaDeCodigo(codReferencia.CategoriaTrabalhador, usuario)

                .GravarTabelaDeCodigo(codReferencia.CodigosDeIncidenciaDoFGTS, usuario)
                .GravarTabelaDeCodigo(codReferencia.CodigosDeIncidenciaDoINSS, usuario)
                .GravarTabelaDeCodigo(codReferencia.CodigosDeIncidenciaDoIRRF, usuario)

                Return AtualizaCodigosDependentes(usuario, True)
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds a TabCodigoESocialInfo for one code, stamped with the current time. A blank user
    ''' becomes "SUPORTE", and the observation column is set to null unless text is given.
    ''' </summary>
    Private Function CarregaInfoCodigoESocial(
                        TipoCodigo As Integer,
                        CodigoESocial As String,
                        Descricao As String,
                        Optional Usuario As String = "",
                        Optional Observacao As String = "") As TabCodigoESocialInfo
        Try
            Dim InfoCodigoESocial As New TabCodigoESocialInfo
            With InfoCodigoESocial
                .Tipo_tces = TipoCodigo
                .DataAlt_tces = Now
                If Usuario = String.Empty Then Usuario = "SUPORTE"
                .UsrAlt_tces = Usuario
                .Descricao_tces = Descricao
                .CodESocial_tces = CodigoESocial
                .SetColumnNull(.ColumnNames.Observacao_tces)
                If Observacao <> String.Empty Then
                    .Observacao_tces = Observacao
                End If
            End With
            Return InfoCodigoESocial
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads every code of every type, ordered by code only, so codes of different types appear
    ''' interleaved.
    ''' </summary>
    Public Function ConsultarTabCodigoESocial() As TabCodigoESocial
        Dim codigo As New TabCodigoESocial
        Try
            With codigo
                .Query.AddOrderBy("CodESocial_tces", WhereParameter.Dir.ASC)
                .Query.Load()
            End With

            Return codigo
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Exact lookup by code and type, covering both active and inactive rows.
    ''' GravarTabCodigoESocial uses it to choose between insert and alter.
    ''' </summary>
    Public Function ConsultarTabCodigoESocialPorChave(codigo As String, tipo As Integer) As TabCodigoESocial
        Dim retorno As New TabCodigoESocial
        Try
            With retorno
                .Where.CodESocial_tces.Value = codigo
                .Where.Tipo_tces.Value = tipo
            End With

            retorno.Query.Load()

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns only the active codes of one type, in code order.
    ''' </summary>
    Public Function ConsultarTabCodigoESocialPorTipo(tipo As Integer) As TabCodigoESocial
        Dim codigo As New TabCodigoESocial
        Try
            With codigo
                .Where.Tipo_tces.Value = tipo
                .Where.AtInat_tces.Value = GerTabelasESocial.ATIVO
                .Query.AddOrderBy("CodESocial_tces", WhereParameter.Dir.ASC)
                .Query.Load()
            End With

            Return codigo
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Método ConsultaTipoEventoEsocial
    ''' </summary>
    Public Function ConsultaTipoEventoEsocial() As TipoEvento
        ' Loads every TipoEvento row, with no filter and no ordering.
        Dim eventos As New TipoEvento
        Try
            eventos.Query.Load()
            Return eventos
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna o Código e a Descrição concatenados usado para exibição nas telas
    ''' </summary>
    Public Function RetornarCodigoDescricaoTabCodigoESocial(codigo As String, tipo As Integer, Optional somenteAtivo As Boolean = False) As String
        Try
            ' The code and description are read from the loaded row. A blank codigo drops the code
            ' filter, so the first row loaded for the type is formatted instead. For example, code
            ' "03" with description "X" gives "03 - X", and no matching row gives an empty string.
            Dim tabCodigo = ConsultarCodigosTabCodigoESocial(tipo, codigo, somenteAtivo)
            If tabCodigo.RowCount = 0 Then Return String.Empty

            Return $"{tabCodigo.CodESocial_tces} - {tabCodigo.Descricao_tces}"
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Retorna uma coleção de códigos do TabCodigoESocial
    ''' </summary>
    ''' <param name="tipoCodigo">Tipo de relação da tabela TabCodigoESocial</param>
    ''' <param name="codigoESocial">Código a ser consultado</param>
    Public Function ConsultarCodigosTabCodigoESocial(tipoCodigo As Integer, Optional codigoESocial As String = "", Optional somenteAtivos As Boolean = False) As TabCodigoESocial
        ' Restricts the select list to seven columns, so AtInat_tces is not returned even though
        ' it can be used as a filter. A tipoCodigo of zero or less removes both the type filter
        ' and the ordering. A blank or whitespace-only code removes the code filter, and
        ' somenteAtivos adds the ATIVO filter.
        Try
            Dim retorno As New TabCodigoESocial
            With retorno
                .Query.AddResultColumn(.ColumnNames.Num_tces)
                .Query.AddResultColumn(.ColumnNames.Tipo_tces)
                .Query.AddResultColumn(.ColumnNames.CodESocial_tces)
                .Query.AddResultColumn(.ColumnNames.Descricao_tces)
                .Query.AddResultColumn(.ColumnNames.DataAlt_tces)
                .Query.AddResultColumn(.ColumnNames.UsrAlt_tces)
                .Query.AddResultColumn(.ColumnNames.Observacao_tces)

                If tipoCodigo > 0 Then
                    .Where.Tipo_tces.Value = tipoCodigo
                    .Where.Tipo_tces.UseParameter = False

                    .Query.AddOrderBy(.ColumnNames.CodESocial_tces, WhereParameter.Dir.ASC)
                End If

                If Not Trim(codigoESocial) = String.Empty Then .Where.CodESocial_tces.Value = codigoESocial

                If somenteAtivos Then
                    .Where.AtInat_tces.Value = GerTabelasESocial.ATIVO
                    .Where.AtInat_tces.UseParameter = False
                End If

                .Query.Load()
            End With

            Return retorno

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Follows the same lookup, permission and insert-or-alter steps as GravarTabelasESocial, keyed
    ''' on CodESocial_tces and Tipo_tces, but performs no field validation and starts from Sucesso
    ''' True.
    ''' </summary>
    Public Function GravarTabCodigoESocial(infoTabCodigoESocial As TabCodigoESocialInfo) As ResultadoExecucao
        Dim jaTabCodigoESocial As New TabCodigoESocial
        Dim gerPermissoes As New GerPermissoes
        Dim validade As New ValidadePermissao
        Dim resultado As ResultadoExecucao

        Try
            resultado = New ResultadoExecucao
            resultado.Sucesso = True
            Dim consulta = ConsultarTabCodigoESocialPorChave(infoTabCodigoESocial.CodESocial_tces, infoTabCodigoESocial.Tipo_tces)

            If consulta.RowCount = 0 Then
                validade = gerPermissoes.UsuarioPossuiPermissao(infoTabCodigoESocial.UsrAlt_tces, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Inclusao)
                If validade.TemPermissao Then
                    InserirTabCodigoESocial(infoTabCodigoESocial)
                Else
                    resultado.AddMensagem(validade.MensValidacao)
                    resultado.Sucesso = False
                End If

            Else
                validade = gerPermissoes.UsuarioPossuiPermissao(infoTabCodigoESocial.UsrAlt_tces, "FLDADOSFUNCIONARIO", EnumPermissaoUAU.Alteracao)
                If validade.TemPermissao Then
                    AlterarTabCodigoESocial(infoTabCodigoESocial)
                Else
                    resultado.AddMensagem(validade.MensValidacao)
                    resultado.Sucesso = False
                End If
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub InserirTabCodigoESocial(infoTab As TabCodigoESocialInfo)
        Try
            Using dados As New TabCodigoESocial
                dados.Insert(infoTab)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub AlterarTabCodigoESocial(infoTab As TabCodigoESocialInfo)
        Try
            Using dados As New TabCodigoESocial
                dados.Alter(infoTab)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Deletes without any dependency check, unlike ExcluirTabelasESocial.
    ''' </summary>
    Public Sub ExcluirTabCodigoESocial(infoTab As TabCodigoESocialInfo)
        Try
            Using dados As New TabCodigoESocial
                dados.Delete(infoTab)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Métodos privados de Validação"

    ''' <summary>
    ''' Cleans the code and description in place, then checks every rule instead of stopping at the
    ''' first failure, so one call can return several messages. Code and description are required,
    ''' and the table type must be positive. Type 13 rows, the same type searched in
    ''' ValidarExclusaoDoAgenteQuimico, also need an agent code, an agent type greater than zero and
    ''' a material. For example, a type 13 row with code and description but none of the agent
    ''' fields returns Sucesso False with three messages.
    ''' </summary>
    Private Function ValidarGravacaoTabelasESocial(infoTabelasESocial As Repositorio.TabelasESocialInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Try
            resultado.Sucesso = True

            infoTabelasESocial.Codigo_tes = MetodosGerais.TrocarCaracteresEspeciais(infoTabelasESocial.Codigo_tes)
            infoTabelasESocial.Descricao_tes = MetodosGerais.TrocarCaracteresEspeciais(infoTabelasESocial.Descricao_tes)

            If String.IsNullOrEmpty(infoTabelasESocial.Codigo_tes) Then
                resultado.AddMensagem("O código não pode ficar em branco!")
                resultado.Sucesso = False
            End If
            If infoTabelasESocial.TipoTabela_tes <= 0 Then
                resultado.AddMensagem("O Tipo da Tabela deve ser informado. Verifique!")
                resultado.Sucesso = False
            ElseIf infoTabelasESocial.TipoTabela_tes = 13 Then
                If String.IsNullOrEmpty(infoTabelasESocial.CodAgenteQuimico_tes) Then
                    resultado.AddMensagem("O Código do Agente Químico deve ser informado. Verifique!")
                    resultado.Sucesso = False
                End If
                If infoTabelasESocial.TipoAgenteQuimico_tes <= 0 Then
                    resultado.AddMensagem("O Tipo do Agente Químico deve ser informado. Verifique!")
                    resultado.Sucesso = False
                End If
                If String.IsNullOrEmpty(infoTabelasESocial.MaterialBiologico_tes) Then
                    resultado.AddMensagem("O Material Biológico deve ser informado. Verifique!")
                    resultado.Sucesso = False
                End If
            End If
            If String.IsNullOrEmpty(infoTabelasESocial.Descricao_tes) Then
                resultado.AddMensagem("A descrição o não pode ficar em branco!")
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Each of the four CAT-linked types goes to its own GerCat check, which receives the code and
    ''' the type. Any other type leaves existeVinculoComCAT False and passes. On failure the message
    ''' is assigned to Mensagem rather than appended with AddMensagem.
    ''' </summary>
    Public Function ValidarDadosCAT(infoTabelasESocial As TabelasESocialInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim jaCat As New GerCat
        Dim enumTabela As New EnumTabelaReferencia

        Try
            resultado.Sucesso = True
            Dim existeVinculoComCAT = False

            'Garantir que não vai excluir se estiver vinculado em outras informações do CAT (eSocial)
            Select Case infoTabelasESocial.TipoTabela_tes
                Case enumTabela.NaturezaLesao.Codigo
                    existeVinculoComCAT = jaCat.VerificarSeNaturezaDaLesaoEstaVinculadaACAT(infoTabelasESocial.Codigo_tes, infoTabelasESocial.TipoTabela_tes)
                Case enumTabela.ParteCorpoAtingidaCAT.Codigo
                    existeVinculoComCAT = jaCat.VerificarSeParteAtingidaEstaVinculadaACAT(infoTabelasESocial.Codigo_tes, infoTabelasESocial.TipoTabela_tes)
                Case enumTabela.AgenteCausadorCAT.Codigo
                    existeVinculoComCAT = jaCat.VerificarSeAgenteCausadorEstaVinculadoACAT(infoTabelasESocial.Codigo_tes, infoTabelasESocial.TipoTabela_tes)
                Case enumTabela.GeradoraDoencaProfissional.Codigo
                    existeVinculoComCAT = jaCat.VerificarSeSituacaoGeradoraEstaVinculadaACAT(infoTabelasESocial.Codigo_tes, infoTabelasESocial.TipoTabela_tes)
            End Select

            If existeVinculoComCAT Then
                resultado.Mensagem = "O registro não pode ser excluído pois está sendo usado no Cadastro de Comunicação de Acidente de Trabalho CAT!"
                resultado.Sucesso = False
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Searches type 13 rows whose CodAgenteQuimico_tes equals the code being deleted, and any such
    ''' row blocks the deletion. The query runs through a new GerTabelasESocial instance, and the
    ''' Using block disposes the loaded result.
    ''' </summary>
    Private Function ValidarExclusaoDoAgenteQuimico(infoTabelasESocial As TabelasESocialInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerTabelas As New GerTabelasESocial

        Try
            resultado.Sucesso = True

            'Garantir que não vai excluir se estiver vinculado em outras informações do Esocial

            Using tabelasESocialAgente = gerTabelas.ConsultarTabelasESocialPorAutoRelacionamento(infoTabelasESocial.Codigo_tes, 13)

                If tabelasESocialAgente.RowCount > 0 Then
                    resultado.Mensagem = "Registro(s) com vínculo em 'Resultado de Monitoração Biológica'!"
                    resultado.Sucesso = False
                End If

            End Using

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Blocks the deletion while any company eSocial configuration still references this
    ''' classification code.
    ''' </summary>
    Private Function ValidarExclusaoDaClassificacaoTributaria(infoTabelasESocial As TabelasESocialInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerEmpresa As New GerEmpresaESocial

        Try
            resultado.Sucesso = True

            'Garantir que não vai excluir se estiver vinculado em outras informações do Esocial

            Using empresa = gerEmpresa.ConsultarEmpresaESocialPorClassificacaoTributaria(infoTabelasESocial.Codigo_tes)

                If empresa.RowCount > 0 Then
                    resultado.Mensagem = "Registro(s) com vínculo em 'Cadastro de Empresa - Config. eSocial'!"
                    resultado.Sucesso = False
                End If

            End Using

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Blocks the deletion while any locality nation record carries this code as its eSocial code.
    ''' </summary>
    Private Function ValidarExclusaoDaNacao(infoTabelasESocial As TabelasESocialInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerLocal As New GerLocalidade

        Try
            resultado.Sucesso = True

            'Garantir que não vai excluir se estiver vinculado em outras informações do Esocial

            Using nacoes = gerLocal.ConsultarNacaoPorCodESocial(infoTabelasESocial.Codigo_tes)

                If nacoes.RowCount > 0 Then
                    resultado.Mensagem = "Registro(s) com vínculo em 'Localidade - Nação'!"
                    resultado.Sucesso = False
                End If

            End Using

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' The check looks for complementary ASO exams that use the procedure code. The Return sits
    ''' inside the Using block, so the loaded result is disposed as the method returns.
    ''' </summary>
    Private Function ValidaExclusaoProcedimento(infoTabelasESocial As TabelasESocialInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim gerAsoExames As New GerAso

        Try
            resultado.Sucesso = True
            'Garantir que não vai excluir se estiver vinculado em outras informações do Esocial
            Using ResultadoAsoExame As AsoExames = gerAsoExames.ConsultaSeProcedimentoUsado(infoTabelasESocial.Codigo_tes)

                If ResultadoAsoExame.RowCount > 0 Then
                    resultado.Mensagem = "Procedimento utilizado em 'Exames Complememtares' do Atestado"
                    resultado.Sucesso = False
                End If
                Return resultado
            End Using

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sucesso is the negation of the in-use check, which receives both the code and the table
    ''' type. The message is set only when the check reports that the code is in use.
    ''' </summary>
    Private Function ValidaExclusaoAgenteNocivo(infoTabelasESocial As TabelasESocialInfo) As ResultadoExecucao
        Dim resultado As New ResultadoExecucao
        Dim ger As New GerGrupoExposicao

        Try
            'Garantir que não vai excluir se estiver vinculado em outras informações do Esocial

            resultado.Sucesso = Not ger.ConsultaSeAgenteNocivoEstaSendoUsado(infoTabelasESocial.Codigo_tes, infoTabelasESocial.TipoTabela_tes)
            If Not resultado.Sucesso Then
                resultado.Mensagem = "O registro não pode ser excluído pois está sendo usado no grupo exposição de agente nocivo"
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns all rows of type 11, active and inactive, in code order.
    ''' ConsultarNaturezasDaRubricaPorChave uses the same type value for its single-code lookup.
    ''' </summary>
    Public Function ConsultarNaturezasDaRubrica() As TabelasESocial
        Dim tab As New TabelasESocial
        Try
            tab.Where.TipoTabela_tes.Value = 11
            tab.Query.AddOrderBy("Codigo_tes", WhereParameter.Dir.ASC)
            tab.Query.Load()

            Return tab
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function ConsultarNaturezasDaRubricaPorChave(codigo As String) As TabelasESocial
        Dim t As New TabelasESocial
        Try
            Return ConsultarTabelasESocialPorCodigoTipoTabela(codigo, 11)
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' tipoTabela is a String here, unlike the Integer parameter in most similar methods. Setting
    ''' dados to Nothing in Finally does not affect the caller, because the Return value has already
    ''' been taken before Finally runs.
    ''' </summary>
    Public Function ConsultarTabelasESocialPorCodigoTipoTabela(codigo As String, tipoTabela As String) As TabelasESocial
        Dim dados As New TabelasESocial
        Try
            With dados
                .Where.Codigo_tes.Value = codigo
                .Where.TipoTabela_tes.Value = tipoTabela
                .Where.TipoTabela_tes.Operator = WhereParameter.Operand.IsNot_Null
            End With

            dados.Query.Load()

            Return dados
        Catch ex As Exception
            Throw ex
        Finally
            dados = Nothing
        End Try
    End Function

    ''' <summary>
    ''' When blnAtivo is True the filter is ATIVO (0), otherwise it is 1, so this method always
    ''' returns one state only. ConsultarTabelasESocialPorTipo returns both states.
    ''' </summary>
    Public Function ConsultarTabelasESocialPorTipoTabela(tipoTabela As Integer, blnAtivo As Boolean) As TabelasESocial
        Dim dados As New TabelasESocial
        Try
            With dados
                .Where.TipoTabela_tes.Value = tipoTabela
                .Where.AtInat_tes.Value = IIf(blnAtivo, GerTabelasESocial.ATIVO, 1)
            End With

            dados.Query.Load()

            Return dados
        Catch ex As Exception
            Throw ex
        Finally
            dados = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Returns both active and inactive rows of the type, with no ordering.
    ''' </summary>
    Public Function ConsultarTabelasESocialPorTipo(tipoTabela As Integer) As TabelasESocial
        Dim dados As New TabelasESocial
        Try
            With dados
                .Where.TipoTabela_tes.Value = tipoTabela
            End With

            dados.Query.Load()

            Return dados
        Catch ex As Exception
            Throw ex
        Finally
            dados = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Looks up a single code within the fixed table type 8, covering both active and inactive
    ''' rows.
    ''' </summary>
    Public Function ConsultarMotivoAfastamentoPorChave(codigo As String) As TabelasESocial
        Dim tabelas As New TabelasESocial
        Try
            With tabelas
                .Where.Codigo_tes.Value = codigo
                .Where.TipoTabela_tes.Value = 8
            End With

            tabelas.Query.Load()

            Return tabelas
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' There is no Try block, so exceptions from the lookup reach the caller directly. For a code C
    ''' with description D the result is "C - D", or just D when concatenarComCodigo is False; with
    ''' no matching row it is an empty string.
    ''' </summary>
    Public Function RetornaDescricaoNaturezaRubrica(codigo As String, Optional concatenarComCodigo As Boolean = True) As String
        Dim tab = ConsultarNaturezasDaRubricaPorChave(codigo)
        If tab.RowCount = 0 Then Return String.Empty
        If concatenarComCodigo Then Return $"{codigo} - {tab.Descricao_tes}" Else Return tab.Descricao_tes
    End Function

#End Region

#Region "Métodos Públicos Relacionamento ESocial"

    ''' <summary>
    ''' Upserts a mapping keyed by CodUAU_dpes and Tipo_dpes. If the lookup loads any row
    ''' (DefaultView is not at EOF), the mapping is updated through raw SQL; otherwise it is
    ''' inserted through the data object. Sucesso is set to True whenever no exception is raised.
    ''' </summary>
    Public Function GravandoDeParaESocial(infoDePara As DeParaESocialInfo) As ResultadoExecucao
        Dim dadosDePara As New DeParaESocial
        Dim resultado As New ResultadoExecucao

        Try
            resultado.Sucesso = False
            If Not (ConsultarDeParaESocialPorCodUAU_Tipo(infoDePara.CodUAU_dpes, infoDePara.Tipo_dpes).DefaultView.EOF) Then
                AlterarDeParaESocialPorTipo_Codigo(infoDePara)
            Else
                InserirDeParaESocial(infoDePara)
            End If

            resultado.Sucesso = True
            Return resultado
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Sub InserirDeParaESocial(infoDeParaESocial As DeParaESocialInfo)
        Try
            Using dados As New DeParaESocial
                dados.Insert(infoDeParaESocial)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub AlterarDeParaESocial(infoDeParaESocial As DeParaESocialInfo)
        Try
            Using dados As New DeParaESocial
                dados.Alter(infoDeParaESocial)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Updates every row with this CodUAU/Tipo pair, not a single row chosen by Num_dpes. Quotes in
    ''' text values are doubled, so O'X is written as 'O''X', and Tipo_dpes is written as an
    ''' unquoted number.
    ''' </summary>
    Public Sub AlterarDeParaESocialPorTipo_Codigo(infoDeParaESocial As DeParaESocialInfo)
        Try
            Dim sql As New StringBuilder
            Dim infoCodigoESocial As New DeParaESocial
            sql.AppendLine("UPDATE DeParaESocial ")
            sql.AppendLine($"SET CodESocial_dpes = '{Replace(infoDeParaESocial.CodESocial_dpes, "'", "''")}'")
            sql.AppendLine($", UsrAlt_dpes = '{Replace(infoDeParaESocial.UsrAlt_dpes, "'", "''")}'")
            ' The backslash-escaped colons make .NET write literal colons instead of the culture's
            ' time separator, so the text always has the form yyyyMMdd HH:mm:ss.
            sql.AppendLine($", DataAlt_dpes = '{infoDeParaESocial.DataAlt_dpes:yyyyMMdd HH\:mm\:ss}'")
            sql.AppendLine($"WHERE CodUAU_dpes = '{Replace(infoDeParaESocial.CodUAU_dpes, "'", "''")}'")
            sql.AppendLine($"AND Tipo_dpes = {infoDeParaESocial.Tipo_dpes}")
            infoCodigoESocial.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Sub ExcluirDeParaESocial(infoDeParaESocial As DeParaESocialInfo)
        Try
            Using dados As New DeParaESocial
                dados.Delete(infoDeParaESocial)
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Removes all mappings for this UAU code and type in a single statement, doubling any quotes
    ''' in the code.
    ''' </summary>
    Public Sub ExcluirDeParaESocialPorTipo_Codigo(codigo As String, tipo As Integer)
        Try
            Dim sql As New StringBuilder
            Dim dadosDePara As New DeParaESocial
            sql.AppendLine("DELETE DeParaESocial ")
            sql.AppendLine($"WHERE CodUAU_dpes = '{Replace(codigo, "'", "''")}'")
            sql.AppendLine($"AND Tipo_dpes = {tipo}")
            dadosDePara.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function ConsultarDeParaESocial() As DeParaESocial
        Try
            Dim dados As New DeParaESocial
            dados.Query.Load()
            Return dados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Num_dpes is filtered with the string value exactly as passed.
    ''' </summary>
    Public Function ConsultarDeParaESocialPorChave(codigo As String) As DeParaESocial
        Try
            Dim dados As New DeParaESocial
            dados.Where.Num_dpes.Value = codigo
            dados.Query.Load()
            Return dados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' GravandoDeParaESocial uses this lookup to decide between update and insert.
    ''' </summary>
    Public Function ConsultarDeParaESocialPorCodUAU_Tipo(codigoUAU As String, tipo As Integer) As DeParaESocial
        Try
            Dim dados As New DeParaESocial
            dados.Where.CodUAU_dpes.Value = codigoUAU
            dados.Where.Tipo_dpes.Value = tipo
            dados.Query.Load()
            Return dados
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Rewrites AvisoPrevio rows, not DeParaESocial; the DeParaESocial object only serves to run
    ''' the SQL. Every row with TipoAviso_AvPr 3 becomes 4 in a single statement, and running it
    ''' again changes only rows that have been given type 3 since the last run.
    ''' </summary>
    Public Sub AlterarDeParaESocialPorTipo_AvisoPrevio()
        Try
            Dim sql As New StringBuilder
            Dim dadosDePara As New DeParaESocial
            sql.AppendLine("UPDATE AvisoPrevio ")
            sql.AppendLine("SET TipoAviso_AvPr = 4 ")
            sql.AppendLine("WHERE TipoAviso_AvPr = 3 ")
            dadosDePara.ExecuteSql(sql.ToString)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "IDisposable Members"
    ''' <summary>
    ''' Disposes none of the four helper fields; it only tells the garbage collector to skip
    ''' finalization of this instance.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
