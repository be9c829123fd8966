' Manages which table columns a registration process treats as configurable fields, and the
' records that store those settings. ConsultarCamposDaTabela reads column metadata from
' information_schema and drops columns that are already configured, on a per-table exception list,
' or not nullable. The two Gravar methods look up the existing row by key, stamp the user and
' date, and run validations into a shared ResultadoExecucao. They insert or alter only while
' Sucesso stays True. Deleting a process first deletes its fields one by one and removes the
' process only if none of them was fixed.
Imports System.Text

Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

''' <summary>
''' ComClass exposes the public members below to COM clients as well as to .NET callers.
''' </summary>
<ComClass()>
Public Class GerCampoCustomizado
    Implements IDisposable

    ''' <summary>
    ''' Set to True by Dispose(Boolean); nothing else reads it.
    ''' </summary>
    Private disposedValue As Boolean

#Region "Métodos"

    ''' <summary>
    ''' Returns a recordset of nullable columns of the table that are not yet listed in
    ''' CampoObrigatorio for this process and table. It also leaves out the hard-coded exceptions
    ''' below and any column whose name matches the customized-field pattern.
    ''' </summary>
    Public Function ConsultarCamposDaTabela(nomeDaTabela As String, Optional codigoProcesso As Short = 0,
                                            Optional camposCustomizados As String = "") As UAUrecordset

        Try
            Dim sql As New StringBuilder
            Dim sqlEnt As New SqlClientEntity
            Dim camposDeExcecao As String = String.Empty
            Dim params As Collections.Specialized.ListDictionary

            'cadastro de documentação
            If nomeDaTabela = "PessoasDoc" Then
                ' Process codes outside 1–6 leave camposDeExcecao empty, so only the
                ' CampoObrigatorio exclusion applies to PessoasDoc.
                Select Case codigoProcesso
                    Case 1, 2
                        ' These lists are SQL literals concatenated straight into a NOT IN clause,
                        ' so every entry must keep its single quotes and the commas between them.
                        camposDeExcecao = "'CodNacao_Doc','DataValidade_Doc','Categoria_Doc','ZonaEleit_Doc','Secao_Doc','TipoEntClasse_Doc','SeqConselho_Doc'"
                    Case 3
                        camposDeExcecao = "'CodNacao_Doc','Categoria_Doc','ZonaEleit_Doc','Secao_Doc'"
                    Case 4
                        camposDeExcecao = "'CodNacao_Doc','OrgaoEmissor_Doc','ZonaEleit_Doc','Secao_Doc','TipoEntClasse_Doc','SeqConselho_Doc'"
                    Case 5
                        camposDeExcecao = "'CodNacao_Doc','DataValidade_Doc','Categoria_Doc','TipoEntClasse_Doc','SeqConselho_Doc'"
                    Case 6
                        camposDeExcecao = "'CodNacao_Doc','DataValidade_Doc','Categoria_Doc','ZonaEleit_Doc','Secao_Doc','TipoEntClasse_Doc','SeqConselho_Doc','OrgaoEmissor_Doc','UF_Doc','DataEmissao_Doc'"
                End Select
            End If


            'endereço da pessoa
            If nomeDaTabela = "PesEndereco" Then
                camposDeExcecao = "'Proprio_pend','CodEmp_pend','NomeEmp_pend','TipoEndEmp_pend'"
            End If

            'endereço conta corrente
            If nomeDaTabela = "CCorrente" Then
                camposDeExcecao = "'Anexos_banco','razaoccorrente_banco','DiasExpiracaoBoleto_banco', 'DiasAntecedenciaRiscoSacado_banco','UsrCad_banco','DataCad_banco'"
            End If

            With sql
                .AppendLine(" SELECT Campos,TipoCampo,TamanhoCampo, PrecisaoNumerica ,CasasDecimais, PermiteNulo ")
                ' character_maximum_length is NULL for non-character types, so TamanhoCampo comes
                ' back NULL for numeric and date columns.
                .AppendLine(" FROM ( SELECT CAST(column_name as VARCHAR(50)) AS Campos ,CAST(data_type as VARCHAR(10)) AS TipoCampo ,CAST(character_maximum_length as VARCHAR(10)) AS TamanhoCampo, cast(numeric_precision as VARCHAR(10)) AS PrecisaoNumerica, cast(numeric_scale AS VARCHAR(10)) AS CasasDecimais ")
                ' The outer WHERE keeps only rows mapped to 'Sim', so columns declared NOT NULL
                ' never reach the caller.
                .AppendLine("               ,CASE WHEN IS_Nullable='No' THEN 'Não'ELSE 'Sim'END AS PermiteNulo ")
                .AppendLine("          FROM information_schema.COLUMNS ")
                .AppendLine("         WHERE table_name = @NomeDaTabela")
                .AppendLine("               AND column_name NOT IN (SELECT Campo_CampoObrig FROM CampoObrigatorio WHERE Tabela_CampoObrig = @NomeDaTabela AND Processo_CampoObrig = @CodigoProcesso)")

                ' Appended only when there is a list, because an empty NOT IN () is a SQL syntax
                ' error.
                If camposDeExcecao <> String.Empty Then
                    .AppendLine(String.Concat("               AND column_name NOT IN (", camposDeExcecao, ")"))
                End If

                .AppendLine("       ) AS TabPropriedade ")
                ' In LIKE, '_' matches any single character. With camposCustomizados = "Doc" the
                ' pattern is "%_Doc%", so a column such as Numero_Doc is dropped, but one whose
                ' name starts with "Doc" is kept.
                .AppendLine(" WHERE  TabPropriedade.Campos NOT LIKE @campoCustomizado")
                .AppendLine("        AND TabPropriedade.PermiteNulo = 'Sim'")
            End With

            params = New Collections.Specialized.ListDictionary
            ' "PessoasDocInfo" is sent as "PessoasDoc". The exception checks above compare the
            ' name before this stripping, so they match only when the bare table name is passed.
            params.Add(UAUADODBUtil.CriaADODBAParameter("@NomeDaTabela", SqlDbType.VarChar, 100), Replace(nomeDaTabela, "Info", ""))
            ' With no customized-field suffix, the value is the two-character string of
            ' apostrophes, which only a column with that exact name would match. The parameter is
            ' declared 25 characters long.
            params.Add(UAUADODBUtil.CriaADODBAParameter("@CampoCustomizado", SqlDbType.VarChar, 25), IIf(String.IsNullOrEmpty(camposCustomizados), "''", String.Format("%_{0}%", camposCustomizados)))
            params.Add(UAUADODBUtil.CriaADODBAParameter("@CodigoProcesso", SqlDbType.SmallInt, 5), codigoProcesso)

            Dim rst As New UAUrecordset

            ' The caller walks the returned recordset with EOF and MoveNext; see CamposDaTabela.
            Return sqlEnt.LoadSqlRecordset(sql.ToString, params, UAUADODB.CommandTypeEnum.adCmdText)

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads every process configuration except the one whose Descricao_Obrig equals the given
    ''' text. Load("AND") combines the where parameters with AND.
    ''' </summary>
    Public Function ConsultarTodosProcessoCustomizado() As ConfigCadObrigatorio

        Try

            Dim processoObrigatorio As New ConfigCadObrigatorio

            With processoObrigatorio
                .Where.Descricao_Obrig.Operator = WhereParameter.Operand.NotEqual
                .Where.Descricao_Obrig.Value = "Cadastro de documento - Certidão Militar"

                .Query.Load("AND")
            End With

            Return processoObrigatorio

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Loads by the composite key (Processo_Obrig, Tabela_Obrig). RowCount is 0 when no row exists,
    ''' which GravarProcessoCustomizado uses to choose between insert and alter.
    ''' </summary>
    Public Function ConstularProcessoCustomizadoPorChave(processoCustomizadoInfo As ConfigCadObrigatorioInfo) As ConfigCadObrigatorio

        Try

            Dim processoCustomizado As New ConfigCadObrigatorio

            processoCustomizado.LoadByPrimaryKey(processoCustomizadoInfo.Processo_Obrig, processoCustomizadoInfo.Tabela_Obrig)

            Return processoCustomizado

        Catch ex As Exception
            Throw
        End Try

    End Function

#Region "Métodos dos Campos Obrigatórios/Customizados"

    ''' <summary>
    ''' Loads all field records whose process code and table name both equal the arguments.
    ''' </summary>
    Public Function ConsultarTodosCamposCustomizados(codigoProcesso As Short, nomeTabela As String) As CampoObrigatorio

        Try

            Dim campoCustomizado As New CampoObrigatorio

            With campoCustomizado
                .Where.Processo_CampoObrig.Value = codigoProcesso
                .Where.Tabela_CampoObrig.Value = nomeTabela
                .Query.Load("AND")
            End With

            Return campoCustomizado

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Function ConsultarCamposCustomizadosPorChave(codigoProcesso As Short, nomeTabela As String, nomeCampo As String) As CampoObrigatorio

        Try

            Dim campoCustomizado As New CampoObrigatorio

            ' The key order here is field, process, table, which differs from this method's
            ' parameter order.
            campoCustomizado.LoadByPrimaryKey(nomeCampo, codigoProcesso, nomeTabela)

            Return campoCustomizado

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Mutates the passed info: it sets UsrAlt_Obrig, sets DataAlt_Obrig to today's date without
    ''' time, and sets Anexos_Obrig. Validation failures set Sucesso to False, which skips the
    ''' write.
    ''' </summary>
    Public Function GravarProcessoCustomizado(dadosProcessoCustomizadoInfo As ConfigCadObrigatorioInfo, usuarioLogado As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao With {.Sucesso = True}

        Dim processoCustomizado As ConfigCadObrigatorio = Me.ConstularProcessoCustomizadoPorChave(dadosProcessoCustomizadoInfo)

        dadosProcessoCustomizadoInfo.UsrAlt_Obrig = usuarioLogado
        dadosProcessoCustomizadoInfo.DataAlt_Obrig = Now.Date

        If processoCustomizado.RowCount = 0 Then
            dadosProcessoCustomizadoInfo.Anexos_Obrig = 0

            ValidarProcessoObrigatorio(dadosProcessoCustomizadoInfo, resultado)
            ' Both validations run even when the first one fails, so the messages from both
            ' accumulate in resultado. The process code passed is always 3.
            ValidarProcessoCustomizados(dadosProcessoCustomizadoInfo, 3, resultado)

            If resultado.Sucesso Then
                processoCustomizado.Insert(dadosProcessoCustomizadoInfo)
            End If
        Else

            dadosProcessoCustomizadoInfo.Anexos_Obrig = processoCustomizado.GetInfoData.Anexos_Obrig

            ValidarProcessoObrigatorio(dadosProcessoCustomizadoInfo, resultado)
            ValidarProcessoCustomizados(dadosProcessoCustomizadoInfo, 3, resultado)

            If resultado.Sucesso Then
                processoCustomizado.Alter(dadosProcessoCustomizadoInfo)
            End If
        End If

        Return resultado

    End Function

    ''' <summary>
    ''' Same insert-or-alter flow as GravarProcessoCustomizado. Here DataAlt_CampoObrig keeps the
    ''' time of day, and each later step runs only if the previous one succeeded.
    ''' </summary>
    Public Function GravarCampoCustomizado(campoCustomizadoInfo As CampoObrigatorioInfo, usuarioLogado As String) As ResultadoExecucao

        Dim resultado As New ResultadoExecucao With {.Sucesso = True}

        Dim campoCustomizado As CampoObrigatorio = ConsultarCamposCustomizadosPorChave(campoCustomizadoInfo.Processo_CampoObrig, campoCustomizadoInfo.Tabela_CampoObrig, campoCustomizadoInfo.Campo_CampoObrig)

        campoCustomizadoInfo.UsrAlt_CampoObrig = usuarioLogado
        campoCustomizadoInfo.DataAlt_CampoObrig = Date.Now

        If campoCustomizado.RowCount = 0 Then
            ValidarCamposObrigatorio(campoCustomizadoInfo, resultado)

            If (resultado.Sucesso) Then ValidarCamposCustomizados(campoCustomizadoInfo, 3, resultado)


            If (resultado.Sucesso) Then campoCustomizado.Insert(campoCustomizadoInfo)

        Else
            ValidarCamposObrigatorio(campoCustomizadoInfo, resultado)

            If (resultado.Sucesso) Then ValidarCamposCustomizados(campoCustomizadoInfo, 3, resultado)

            If (resultado.Sucesso) Then campoCustomizado.Alter(campoCustomizadoInfo)

        End If

        Return resultado

    End Function

    ''' <summary>
    ''' Delegates to ValidarEstruturaDados with CampoObrigatorioValidacao describing the rules.
    ''' resultado is not reset here, so earlier failures remain.
    ''' </summary>
    Public Sub ValidarCamposObrigatorio(infoCampoObrigatorio As CampoObrigatorioInfo, resultado As ResultadoExecucao)

        Try

            Dim validacao As New ValidarEstruturaDados(Of CampoObrigatorioInfo, CampoObrigatorioValidacao)

            Dim info As New CampoObrigatorioValidacao

            validacao.ValidarDadosEntidade(infoCampoObrigatorio, info, resultado)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub ValidarProcessoObrigatorio(dadosProcessoCustomizadoInfo As ConfigCadObrigatorioInfo, resultado As ResultadoExecucao)

        Try
            Dim validacao As New ValidarEstruturaDados(Of ConfigCadObrigatorioInfo, ConfigCadObrigatorioValidacao)

            Dim info As New ConfigCadObrigatorioValidacao

            validacao.ValidarDadosEntidade(dadosProcessoCustomizadoInfo, info, resultado)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Runs the customized-field validation for the given process code, writing its outcome into
    ''' resultado.
    ''' </summary>
    Public Sub ValidarCamposCustomizados(infoCampoObrigatorio As CampoObrigatorioInfo, codigoProcesso As Short, resultado As ResultadoExecucao)

        Try

            Dim validacao As New ValidarEstruturaDados(Of CampoObrigatorioInfo, CampoObrigatorioValidacao)

            Dim info As New CampoObrigatorioValidacao

            validacao.ValidarDadosCustomizadoDaEntidade(infoCampoObrigatorio, info, codigoProcesso, resultado)

        Catch ex As Exception
            Throw
        End Try

    End Sub

    Public Sub ValidarProcessoCustomizados(dadosProcessoCustomizadoInfo As ConfigCadObrigatorioInfo, codigoProcesso As Short, resultado As ResultadoExecucao)

        Try

            Dim validacao As New ValidarEstruturaDados(Of ConfigCadObrigatorioInfo, ConfigCadObrigatorioValidacao)

            Dim info As New ConfigCadObrigatorioValidacao

            validacao.ValidarDadosCustomizadoDaEntidade(dadosProcessoCustomizadoInfo, info, codigoProcesso, resultado)

        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region


    ''' <summary>
    ''' Converts the metadata recordset into DTOs. PrecisaoNumerica and CasasDecimais are read by
    ''' the query but not copied.
    ''' </summary>
    Private Function CamposDaTabela(nomeDaTabela As String, Optional codigoProcesso As Short = 0,
                                    Optional camposCustomizados As String = "") As List(Of DtoPropertyEntidade)

        Dim tituloTabelas As New List(Of DtoPropertyEntidade)

        Dim campos As New UAUrecordset

        campos = Me.ConsultarCamposDaTabela(nomeDaTabela, codigoProcesso, camposCustomizados)

        Do While campos.EOF = False

            Dim tabela = New DtoPropertyEntidade(nomeDaTabela)

            tabela.Campos = campos.Fields("Campos").Value
            tabela.TipoCampo = campos.Fields("TipoCampo").Value
            ' A NULL length arrives as DBNull, whose ToString yields an empty string.
            tabela.TamanhoCampo = campos.Fields("TamanhoCampo").Value.ToString
            tabela.PermiteNulo = campos.Fields("PermiteNulo").Value

            tituloTabelas.Add(tabela)

            campos.MoveNext()

        Loop

        Return tituloTabelas

    End Function

    ''' <summary>
    ''' Deletes every field of the process, then the process itself only if no field deletion
    ''' failed. Non-fixed fields are still deleted when a fixed one blocks the process deletion.
    ''' </summary>
    Public Sub ExcluirProcessoCustomizado(dadosProcessoCustomizadoInfo As ConfigCadObrigatorioInfo, resultado As ResultadoExecucao)

        Try
            Dim processoCustomizado As New ConfigCadObrigatorio
            resultado.Sucesso = True

            Dim camposCustomizados As CampoObrigatorio = Me.ConsultarTodosCamposCustomizados(dadosProcessoCustomizadoInfo.Processo_Obrig, dadosProcessoCustomizadoInfo.Tabela_Obrig)

            Dim todosExcluidos As Boolean = True
            Do While camposCustomizados.DefaultView.EOF = False
                ExcluirCamposCustomizado(camposCustomizados.GetInfoData, resultado)
                ' Needed because each ExcluirCamposCustomizado call resets Sucesso to True;
                ' without this accumulation a later success would hide an earlier fixed-field
                ' failure.
                todosExcluidos = todosExcluidos And resultado.Sucesso
                camposCustomizados.MoveNext()
            Loop
            resultado.Sucesso = todosExcluidos

            If resultado.Sucesso Then

                processoCustomizado.Delete(dadosProcessoCustomizadoInfo)
            End If

        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Resets Sucesso to True, then deletes the field unless Fixo_CampoObrig is set. A fixed field
    ''' is kept and an explanatory message is added instead.
    ''' </summary>
    Public Sub ExcluirCamposCustomizado(campoObrigatorioInfo As CampoObrigatorioInfo, resultado As ResultadoExecucao)

        Try
            Dim campoCustomizado As New CampoObrigatorio
            resultado.Sucesso = True

            If campoObrigatorioInfo.Fixo_CampoObrig = False Then

                campoCustomizado.Delete(campoObrigatorioInfo)

            Else
                resultado.Sucesso = False
                resultado.AddMensagem(String.Format("O campo '{0}' foi definido como fixo e não pode ser excluído.", campoObrigatorioInfo.Campo_CampoObrig))
            End If


        Catch ex As Exception
            Throw
        End Try

    End Sub

#End Region

#Region "IDisposable Support"
    ''' <summary>
    ''' Only marks the instance as disposed; no resources are released for either value of
    ''' disposing.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        ' Stops the runtime from calling a finalizer for this instance after explicit disposal.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
