' Manages job functions, their per-company records and the history rows kept for eSocial event
' S1040. Read methods build a query on a data-access object (result columns, joins, filters,
' ordering) and then call Load, so each returned object already holds its rows. Gravar is the main
' write path: it opens the thread's transaction, saves the general function, then validates and
' saves the per-company record, and either commits or rolls back. Duplication depends on instance
' state: AdicionaFuncaoNaLista and AdicionaEmpresaNaLista fill two lists, DuplicarFuncoes reads
' them, and the Limpar methods reset them. PreparaHistoricoFuncao takes a confirmed event and,
' based on its action, calls the inclusion, alteration or exclusion handler that writes history
' rows.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerFuncao
    Implements IDisposable

    ''' <summary>
    ''' Separator for the composite eSocial key. RetornaChaveRegistro writes the same character as a
    ''' literal, so the SQL-side key and the code-side key only match while both use "|". For
    ''' example, company 12 and function 5 give "12|5".
    ''' </summary>
    Protected Const Separador As String = "|"

    ''' <summary>
    ''' Status filter of ConsultarFuncoesGeral: AtInat_Func 0 active, 1 inactive; TodosStatus
    ''' leaves the filter out.
    ''' </summary>
    Public Enum EnumStatusFuncao As Byte
        TodosStatus = 2
    End Enum

#Region "Campos Privados"
    ''' <summary>
    ''' Stays Nothing until the first AdicionaFuncaoNaLista call and goes back to Nothing in
    ''' LimparListaFuncoes. DuplicarFuncoes reads Nothing as "no selection". A list that was created
    ''' by a lookup that found nothing stays empty, passes that check and produces no pairs.
    ''' </summary>
    Private _listaFuncoes As List(Of FuncaoInfo)
    ''' <summary>
    ''' Holds companies under the same lifecycle as _listaFuncoes: created lazily by
    ''' AdicionaEmpresaNaLista, read by DuplicarFuncoes, set back to Nothing by LimparListaEmpresas.
    ''' </summary>
    Private _listaEmpresas As List(Of EmpresasInfo)
#End Region

#Region "Campos Públicos"
    ''' <summary>
    ''' Returns an SQL expression, not a value. It rebuilds the RetornaChaveRegistro key on the
    ''' database side, for example company 3 and function 7 give '3|7', so SQL results can be
    ''' matched against keys built in code. The enclosing query must expose the FuncaoEmpresa table
    ''' under exactly that name.
    ''' </summary>
    Public ReadOnly Property RetornaScriptSQLChaveS1040Func As String
        Get
            RetornaScriptSQLChaveS1040Func = String.Format("CAST(FuncaoEmpresa.CodEmp_FunEmp AS VARCHAR) + '{0}' + CAST(FuncaoEmpresa.NumFunc_FunEmp AS VARCHAR)", Separador)
        End Get
    End Property
#End Region

#Region "Métodos Públicos"
    Public Function ConsultarFuncoesGeral(retornoVazio As Boolean, status As Byte) As Funcao
        Try
            Dim sql As New Text.StringBuilder
            Dim funcao As New Funcao
            With funcao
                ' Num_Func is selected twice: once under the alias CodigoReg and once under its
                ' own name on the next line, so consumers can read it by either column name.
                .Query.AddResultColumn(Funcao.ColumnNames.Num_Func, "CodigoReg")
                .Query.AddResultColumn(Funcao.ColumnNames.Num_Func)
                .Query.AddResultColumn(Funcao.ColumnNames.Descricao_Func)
                .Query.AddResultColumn(Funcao.ColumnNames.CodCbo_Func)
                .Query.AddResultColumn(Funcao.ColumnNames.CodIRRF_Func)
                .Query.AddResultColumn(Funcao.ColumnNames.Gerencia_Func)
                .Query.AddResultColumn(Funcao.ColumnNames.PorcSat_Func)
                .Query.AddResultColumn(Funcao.ColumnNames.Anexos_Func)
                .Query.AddResultColumn(Funcao.ColumnNames.SalBase_Func)
                .Query.AddResultColumn(Funcao.ColumnNames.UsrCad_Func)
                .Query.AddResultColumn(Funcao.ColumnNames.DataCad_Func)
                .Query.AddResultColumn(Funcao.ColumnNames.UsrAlt_Func)
                .Query.AddResultColumn(Funcao.ColumnNames.DataAlt_Func)
                .Query.AddResultColumn(Funcao.ColumnNames.AtInat_Func)
                .Query.AddResultColumn(CargoCBO.ColumnNames.Codigo_Cbo)
                .Query.AddResultColumn(CargoCBO.ColumnNames.Descricao_Cbo)
                .Query.AddResultColumn(CodIRRF.ColumnNames.Cod_IRRF)
                .Query.AddResultColumn(CodIRRF.ColumnNames.Descricao_IRRF)

                ' Left joins keep functions that have no CBO or IRRF code; for those rows the
                ' joined code and description columns come back null.
                .Joins.Add("CargoCBO", JoinParameter.enumJoinType.LeftJoin)
                .Joins("CargoCBO").CodCbo_Func.JoinColumn = CargoCBO.ColumnNames.Codigo_Cbo

                .Joins.Add("CodIRRF", JoinParameter.enumJoinType.LeftJoin)
                .Joins("CodIRRF").CodIRRF_Func.JoinColumn = CodIRRF.ColumnNames.Cod_IRRF

                If retornoVazio Then
                    .Where.Num_Func.Value = -1
                Else
                    ' status is a Byte and is compared against the enum value 2. Any value other
                    ' than 2 is written into the filter as it is.
                    If status <> EnumStatusFuncao.TodosStatus Then
                        .Where.AtInat_Func.Value = status
                    End If

                End If
                .Query.AddOrderBy(Funcao.ColumnNames.Num_Func, WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return funcao
        Catch ex As Exception
            Throw
        End Try
    End Function


    ''' <summary>
    ''' Builds the shared query shape used by the three per-company read methods: the per-company
    ''' columns plus the company name and the CBO description. The inner joins on Funcao and
    ''' Empresas drop any row whose function or company is missing from those tables, while the CBO
    ''' join is left so a missing code still returns the row. Nothing is loaded here; callers add
    ''' filters and ordering and then call Load, and each call returns a new object.
    ''' </summary>
    Private Function MontaConsultaFuncaoEmpresa() As FuncaoEmpresa
        Dim funcEmpresa As New FuncaoEmpresa
        With funcEmpresa
            .Query.AddResultColumn(Empresas.ColumnNames.Codigo_emp)
            .Query.AddResultColumn(Empresas.ColumnNames.Desc_emp)
            .Query.AddResultColumn(FuncaoEmpresa.ColumnNames.NumFunc_FunEmp)
            .Query.AddResultColumn(FuncaoEmpresa.ColumnNames.CodEmp_FunEmp)
            .Query.AddResultColumn(FuncaoEmpresa.ColumnNames.Descricao_FunEmp)
            .Query.AddResultColumn(FuncaoEmpresa.ColumnNames.DataInicio_FunEmp)
            .Query.AddResultColumn(FuncaoEmpresa.ColumnNames.DataTermino_FunEmp)
            .Query.AddResultColumn(FuncaoEmpresa.ColumnNames.CodCbo_FunEmp)
            .Query.AddResultColumn(FuncaoEmpresa.ColumnNames.AtInat_FunEmp)
            .Query.AddResultColumn(FuncaoEmpresa.ColumnNames.UsrAlt_FunEmp)
            .Query.AddResultColumn(FuncaoEmpresa.ColumnNames.DataAlt_FunEmp)
            .Query.AddResultColumn(FuncaoEmpresa.ColumnNames.Anexos_FunEmp)
            .Query.AddResultColumn(CargoCBO.ColumnNames.Codigo_Cbo)
            .Query.AddResultColumn(CargoCBO.ColumnNames.Descricao_Cbo)

            .Joins.Add("Funcao", JoinParameter.enumJoinType.InnerJoin)
            .Joins("Funcao").NumFunc_FunEmp.JoinColumn = Funcao.ColumnNames.Num_Func

            .Joins.Add("Empresas", JoinParameter.enumJoinType.InnerJoin)
            .Joins("Empresas").CodEmp_FunEmp.JoinColumn = Empresas.ColumnNames.Codigo_emp

            .Joins.Add("CargoCBO", JoinParameter.enumJoinType.LeftJoin)
            .Joins("CargoCBO").CodCbo_FunEmp.JoinColumn = CargoCBO.ColumnNames.Codigo_Cbo

        End With
        Return funcEmpresa
    End Function

    ''' <summary>
    ''' Loads every per-company function row, ordered by company code, using the shared shape from
    ''' MontaConsultaFuncaoEmpresa without any filter.
    ''' </summary>
    Public Function ConsultarDadosFuncoes() As FuncaoEmpresa
        Dim funcEmpresa As New FuncaoEmpresa
        funcEmpresa = MontaConsultaFuncaoEmpresa()
        Try
            With funcEmpresa
                .Query.AddOrderBy(FuncaoEmpresa.ColumnNames.CodEmp_FunEmp, WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return funcEmpresa
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Filters the shared query on both the function number and the company code, which together
    ''' form the per-company key used throughout this class. The result is ordered by company.
    ''' </summary>
    Public Function ConsultarFuncaoPorChave(codigoFuncao As Integer, codigoEmpresa As Integer) As FuncaoEmpresa
        Dim funcEmpresa As New FuncaoEmpresa
        funcEmpresa = MontaConsultaFuncaoEmpresa()
        Try
            With funcEmpresa
                .Where.NumFunc_FunEmp.Value = codigoFuncao
                .Where.CodEmp_FunEmp.Operator = WhereParameter.Operand.Equal
                .Where.CodEmp_FunEmp.Value = codigoEmpresa

                .Query.AddOrderBy(FuncaoEmpresa.ColumnNames.CodEmp_FunEmp, WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return funcEmpresa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Lists every company that has a record for the given function, ordered by company code; only
    ''' the function number is filtered.
    ''' </summary>
    Public Function ConsultarEmpresasDaFuncao(codigoFuncao As Integer) As FuncaoEmpresa
        Dim funcEmpresa As New FuncaoEmpresa
        funcEmpresa = MontaConsultaFuncaoEmpresa()
        Try
            With funcEmpresa
                .Where.NumFunc_FunEmp.Value = codigoFuncao

                .Query.AddOrderBy(FuncaoEmpresa.ColumnNames.CodEmp_FunEmp, WhereParameter.Dir.ASC)
                .Query.Load()
            End With
            Return funcEmpresa
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts or updates a general function by Num_Func: when ConsultarFuncaoPorChave finds
    ''' nothing the row is inserted, otherwise it is altered. Every return path sets Sucesso to
    ''' True, so a failed insert or update reaches the caller as an exception, not as Sucesso False.
    ''' </summary>
    Public Function GravarFuncao(infoFuncao As FuncaoInfo) As ResultadoExecucao
        Try
            Dim funcao As New Funcao
            Dim resultadoExecucao As New ResultadoExecucao
            If funcao.ConsultarFuncaoPorChave(infoFuncao.Num_Func) Is Nothing Then
                With funcao
                    .Insert(infoFuncao)
                    resultadoExecucao.Sucesso = True
                End With
            Else
                With funcao
                    .Alter(infoFuncao)
                    resultadoExecucao.Sucesso = True
                End With
            End If
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the rows matching Num_Func and deletes only when at least one was found. A missing
    ''' function returns Sucesso False with no message.
    ''' </summary>
    Public Function ExcluirFuncao(infoFuncao As FuncaoInfo) As ResultadoExecucao
        Dim result As ResultadoExecucao
        Dim funcao As Funcao
        Try
            result = New ResultadoExecucao
            funcao = New Funcao

            With funcao
                .Where.Num_Func.Value = infoFuncao.Num_Func
                .Query.Load()
                If .RowCount > 0 Then
                    .Delete(infoFuncao)
                    result.Sucesso = True
                Else
                    result.Sucesso = False
                End If
            End With
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Sets the caller's FuncaoInfo to Inativo and then calls Alter without checking that the row
    ''' exists. The caller's object keeps the inactive flag after the call returns.
    ''' </summary>
    Public Function InativarFuncao(infoFuncao As FuncaoInfo) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim funcao As New Funcao
            infoFuncao.AtInat_Func = enumAtInat.Inativo
            With funcao
                .Alter(infoFuncao)
                resultadoExecucao.Sucesso = True
            End With
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns SQL text for the company grid of one function; it does not run the query. The join
    ''' with ObrUsr limits the rows to companies linked to the given user through emp_uo. The GROUP
    ''' BY collapses repeated rows when the user has several ObrUsr entries for the same company.
    ''' </summary>
    Public Function MontarQueryConsultarDadosGridEmpresa(numeroFuncao As Integer, usuario As String) As String
        Try
            Dim montarQuery As New Text.StringBuilder

            montarQuery.AppendLine("SELECT CodEmp_FunEmp, Desc_emp, DataInicio_FunEmp, DataTermino_FunEmp, AtInat_FunEmp, DataAlt_FunEmp, UsrAlt_FunEmp ")
            montarQuery.AppendLine("FROM FuncaoEmpresa ")
            montarQuery.AppendLine("INNER JOIN Empresas ")
            montarQuery.AppendLine("   ON CodEmp_FunEmp = Codigo_emp ")
            montarQuery.AppendLine("INNER JOIN ObrUsr ")
            montarQuery.AppendLine("   ON ObrUsr.emp_uo = CodEmp_FunEmp ")
            ' numeroFuncao is an Integer, so formatting it straight into the text yields only
            ' digits.
            montarQuery.AppendLine(String.Format("WHERE NumFunc_FunEmp = {0}", numeroFuncao))
            ' A Nothing user becomes an empty string, and each single quote is doubled so the
            ' value stays inside its literal; for example ab'c is emitted as 'ab''c'.
            montarQuery.AppendLine(String.Format("AND ObrUsr.Usr_uo = '{0}'", If(usuario, String.Empty).Replace("'", "''")))
            montarQuery.AppendLine("GROUP BY CodEmp_FunEmp, Desc_emp, DataInicio_FunEmp, DataTermino_FunEmp, AtInat_FunEmp, DataAlt_FunEmp, UsrAlt_FunEmp ")
            montarQuery.AppendLine("ORDER BY CodEmp_FunEmp ")

            Return montarQuery.ToString
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts or updates a per-company record, keyed by function number and company code: Insert
    ''' when no row exists for that pair, otherwise Alter. Sucesso is True on both paths, and
    ''' failures surface as exceptions.
    ''' </summary>
    Public Function GravarFuncaoEmpresa(infoFuncaoEmpresa As FuncaoEmpresaInfo) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim funcEmpresa As New FuncaoEmpresa
            If funcEmpresa.ConsultarFuncaoEmpPorChave(infoFuncaoEmpresa.NumFunc_FunEmp, infoFuncaoEmpresa.CodEmp_FunEmp) Is Nothing Then
                With funcEmpresa
                    .Insert(infoFuncaoEmpresa)
                    resultadoExecucao.Sucesso = True
                End With
            Else
                With funcEmpresa
                    .Alter(infoFuncaoEmpresa)
                    resultadoExecucao.Sucesso = True
                End With
            End If
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Starts with Sucesso True and clears it for each missing key. Both messages are added, so a
    ''' record missing the function and the company reports two errors in one result.
    ''' </summary>
    Public Function ValidarDadosFuncaoEmpresa(infoFuncEmpresa As FuncaoEmpresaInfo) As ResultadoExecucao
        Dim resultadoExecucao As New ResultadoExecucao
        Try
            resultadoExecucao.Sucesso = True
            With infoFuncEmpresa

                If String.IsNullOrEmpty(infoFuncEmpresa.NumFunc_FunEmp) Then
                    resultadoExecucao.AddMensagem("O preenchimento do código da função é obrigatório.")
                    resultadoExecucao.Sucesso = False

                End If

                ' The company code is checked through IsColumnNull, which tests whether the column
                ' was never assigned rather than whether its value is zero.
                If .IsColumnNull(FuncaoEmpresa.ColumnNames.CodEmp_FunEmp) Then
                    resultadoExecucao.AddMensagem("O preenchimento do código da empresa é obrigatório")
                    resultadoExecucao.Sucesso = False
                End If

            End With

            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Deletes the per-company row only when the pair exists. Otherwise it returns Sucesso False
    ''' and, unlike ExcluirHistoricoFuncaoEmpresa, adds no message.
    ''' </summary>
    Public Function ExcluirFuncaoEmpresa(infoFuncaoEmpresa As FuncaoEmpresaInfo) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim funcaoEmpresa As New FuncaoEmpresa

            If funcaoEmpresa.ConsultarFuncaoEmpPorChave(infoFuncaoEmpresa.NumFunc_FunEmp, infoFuncaoEmpresa.CodEmp_FunEmp) IsNot Nothing Then
                With funcaoEmpresa
                    .Delete(infoFuncaoEmpresa)
                    resultadoExecucao.Sucesso = True
                End With
            Else
                resultadoExecucao.Sucesso = False
            End If
            Return resultadoExecucao

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Marks the caller's FuncaoEmpresaInfo as Inativo and alters it directly, without an existence
    ''' check. The caller's object stays inactive after the call.
    ''' </summary>
    Public Function InativarFuncaoEmpresa(infoFuncaoEmpresa As FuncaoEmpresaInfo) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim funcaoEmpresa As New FuncaoEmpresa
            infoFuncaoEmpresa.AtInat_FunEmp = enumAtInat.Inativo
            With funcaoEmpresa
                .Alter(infoFuncaoEmpresa)
                resultadoExecucao.Sucesso = True
            End With
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads every history row of one function and company pair, highest Num_HFunEmp first, so row
    ''' 0 of the result holds the largest sequence number.
    ''' </summary>
    Public Function ConsultarHistoricoFuncao(codigoFuncao As Integer, codigoEmpresa As Integer) As HistoricoFuncaoEmpresa
        Dim historico As New HistoricoFuncaoEmpresa
        Try
            With historico
                .Query.AddResultColumn(HistoricoFuncaoEmpresa.ColumnNames.Num_HFunEmp)
                .Query.AddResultColumn(HistoricoFuncaoEmpresa.ColumnNames.NumFunc_HFunEmp)
                .Query.AddResultColumn(HistoricoFuncaoEmpresa.ColumnNames.CodEmp_HFunEmp)
                .Query.AddResultColumn(HistoricoFuncaoEmpresa.ColumnNames.Descricao_HFunEmp)
                .Query.AddResultColumn(HistoricoFuncaoEmpresa.ColumnNames.CodCbo_HFunEmp)
                .Query.AddResultColumn(HistoricoFuncaoEmpresa.ColumnNames.DataInicio_HFunEmp)
                .Query.AddResultColumn(HistoricoFuncaoEmpresa.ColumnNames.DataTermino_HFunEmp)
                .Query.AddResultColumn(HistoricoFuncaoEmpresa.ColumnNames.AtInat_HFunEmp)
                .Query.AddResultColumn(HistoricoFuncaoEmpresa.ColumnNames.UsrAlt_HFunEmp)
                .Query.AddResultColumn(HistoricoFuncaoEmpresa.ColumnNames.DataAlt_HFunEmp)
                .Query.AddResultColumn(HistoricoFuncaoEmpresa.ColumnNames.Acao_HFunEmp)
                .Query.AddResultColumn(HistoricoFuncaoEmpresa.ColumnNames.Anexos_HFunEmp)
                .Query.AddResultColumn(HistoricoFuncaoEmpresa.ColumnNames.CodEvento_HFunEmp)
                .Where.NumFunc_HFunEmp.Value = codigoFuncao
                .Where.CodEmp_HFunEmp.Operator = WhereParameter.Operand.Equal
                .Where.CodEmp_HFunEmp.Value = codigoEmpresa

                .Query.AddOrderBy(HistoricoFuncaoEmpresa.ColumnNames.Num_HFunEmp, WhereParameter.Dir.DESC)
                .Query.Load()
            End With
            Return historico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Inserts or updates a history row, keyed by Num_HFunEmp alone. Every path sets Sucesso True.
    ''' </summary>
    Public Function GravarHistoricoFuncaoEmpresa(infoHistFuncaoEmpresa As HistoricoFuncaoEmpresaInfo) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim historicoFuncaoEmpresa As New HistoricoFuncaoEmpresa
            If historicoFuncaoEmpresa.ConsultarHistoricoFuncaoEmpresaPorChave(infoHistFuncaoEmpresa.Num_HFunEmp) Is Nothing Then
                With historicoFuncaoEmpresa
                    .Insert(infoHistFuncaoEmpresa)
                    resultadoExecucao.Sucesso = True
                End With
            Else
                With historicoFuncaoEmpresa
                    .Alter(infoHistFuncaoEmpresa)
                    resultadoExecucao.Sucesso = True
                End With
            End If
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Deletes a history row only when its Num_HFunEmp exists; otherwise it returns Sucesso False
    ''' with the message "Histórico não encontrado."
    ''' </summary>
    Public Function ExcluirHistoricoFuncaoEmpresa(infoHistFuncaoEmpresa As HistoricoFuncaoEmpresaInfo) As ResultadoExecucao
        Try
            Dim resultadoExecucao As New ResultadoExecucao
            Dim historicoFuncaoEmpresa As New HistoricoFuncaoEmpresa
            If historicoFuncaoEmpresa.ConsultarHistoricoFuncaoEmpresaPorChave(infoHistFuncaoEmpresa.Num_HFunEmp) IsNot Nothing Then
                With historicoFuncaoEmpresa
                    .Delete(infoHistFuncaoEmpresa)
                    resultadoExecucao.Sucesso = True
                End With
            Else
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = "Histórico não encontrado."
            End If
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' LoadByPrimaryKey receives the company first and the function second, the reverse of this
    ''' method's parameter order. The object is returned whether or not a row was found.
    ''' </summary>
    Public Function ConsultarFuncaoEmpresaPorID(numero As Integer, empresa As Integer) As FuncaoEmpresa
        Dim funcionario As New FuncaoEmpresa
        funcionario.LoadByPrimaryKey(empresa, numero)
        Return funcionario
    End Function

    ''' <summary>
    ''' Decides whether a per-company record may be saved. Period validity is checked first: when a
    ''' start date is set and an eSocial-relevant field differs from the stored record,
    ''' GerESocialEventos.PeriodoValidade checks the period for the record's key, and the method
    ''' returns at the first failure. Next, companies whose EnviarESocial_erh is null or False pass.
    ''' For other companies, a pending S1040 exclusion for the same key and start date, or an event
    ''' already sent for the function, blocks the save.
    ''' </summary>
    Public Function ValidaFuncaoEmpresa(infoFuncaoEmpresaNova As FuncaoEmpresaInfo) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim consulta As New ResultadoExecucao
            Dim eventoPendente = New EventoPendente()
            Dim info_ant = New FuncaoEmpresaInfo()
            Dim empresaRh = New EmpRH()
            Dim dadoValesociais = New DTOValidacaoTabelasESocial

            empresaRh.LoadByPrimaryKey(infoFuncaoEmpresaNova.CodEmp_FunEmp)

            info_ant = New FuncaoEmpresaInfo()
            ' For function numbers of 0 or below, info_ant stays an empty record, so every
            ' non-null field of the new record counts as a change in
            ' VerificarSeExisteAlteracaoDeCamposESocial.
            If infoFuncaoEmpresaNova.NumFunc_FunEmp > 0 Then
                info_ant = ConsultarFuncaoEmpresaPorID(infoFuncaoEmpresaNova.NumFunc_FunEmp, infoFuncaoEmpresaNova.CodEmp_FunEmp).GetInfoData
            End If

            consulta.Sucesso = True

            With infoFuncaoEmpresaNova
                If Not .IsColumnNull(.ColumnNames.DataInicio_FunEmp) Then
                    If Not .IsColumnNull(.ColumnNames.DataInicio_FunEmp) Then
                        dadoValesociais.DataInicio = .DataInicio_FunEmp
                    End If
                    If Not .IsColumnNull(.ColumnNames.DataTermino_FunEmp) Then
                        dadoValesociais.DataFim = .DataTermino_FunEmp
                    End If
                    dadoValesociais.Empresa = .CodEmp_FunEmp
                    ' The validity period is only checked when a relevant field changed, so saving
                    ' a record again without changes skips PeriodoValidade entirely.
                    If VerificarSeExisteAlteracaoDeCamposESocial(infoFuncaoEmpresaNova, info_ant) Then
                        ' The key puts the company first, for example company 4 and function 10
                        ' give "4|10", and it must match what the event tables store for S1040.
                        Dim chave As String = RetornaChaveRegistro(infoFuncaoEmpresaNova.CodEmp_FunEmp, infoFuncaoEmpresaNova.NumFunc_FunEmp)
                        resultado = New GerESocialEventos().PeriodoValidade(dadoValesociais, chave, Repositorio.TipoEvento.EnumeradorEventosEsocial.S1040.Codigo)
                        If Not resultado.Sucesso Then
                            consulta.Sucesso = False
                            consulta.AddMensagem(resultado.Mensagem)
                            ' Returning here means the EnviarESocial_erh and pending-event checks
                            ' below are never reached when the period is invalid.
                            Return consulta
                        End If
                    End If

                End If
            End With

            ' A null flag and a False flag are treated the same way: the company does not send to
            ' eSocial, so the pending-event checks that follow apply only to companies that send.
            If empresaRh.IsColumnNull("EnviarESocial_erh") Then
                Return consulta
            End If

            If empresaRh.EnviarESocial_erh = False Then
                Return consulta
            End If

            ' Looks for an S1040 exclusion that is still waiting to be sent for the same company,
            ' start date and composite key.
            If eventoPendente.ExisteEventoPendentePelaAcao(infoFuncaoEmpresaNova.CodEmp_FunEmp,
                                                                                       Repositorio.TipoEvento.EnumeradorEventosEsocial.S1040.Codigo,
                                                                                       Repositorio.TipoAcaoConstantes.Acao_Exclusao,
                                                                                       infoFuncaoEmpresaNova.DataInicio_FunEmp,
                                                                                       RetornaChaveRegistro(infoFuncaoEmpresaNova.CodEmp_FunEmp, infoFuncaoEmpresaNova.NumFunc_FunEmp)) Then
                consulta.Mensagem = "Não foi possivel gravar o registro, pois existe evento de exclusão aguardando envio."
                consulta.Sucesso = False
            End If
            ' Unlike the exclusion check, this lookup uses the bare function number as the record
            ' id together with the company and event type, not the composite key.
            If eventoPendente.ExisteEventoEnviadoPor_Tipo_IdRegistro_Empresa(infoFuncaoEmpresaNova.CodEmp_FunEmp, Repositorio.TipoEvento.EnumeradorEventosEsocial.S1040.Codigo, infoFuncaoEmpresaNova.NumFunc_FunEmp) Then
                ' Both checks always run, and each one assigns Mensagem instead of adding to it.
                ' When both match, the returned message is this one.
                consulta.Mensagem = "Não foi possivel gravar o registro, pois existe evento aguardando retorno Empresa."
                consulta.Sucesso = False
            End If

            Return consulta
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Saves a general function and, optionally, its record for one company, inside the thread's
    ''' TransactionMgr, so every write below shares one transaction. When infoFuncaoEmpresaNova is
    ''' Nothing, only the general function is considered. Each failure path rolls back before
    ''' returning.
    ''' </summary>
    Public Function Gravar(infoFuncaoNova As FuncaoInfo, Optional infoFuncaoEmpresaNova As FuncaoEmpresaInfo = Nothing, Optional usuario As String = Nothing) As ResultadoExecucao
        Dim tx As TransactionMgr = TransactionMgr.ThreadTransactionMgr
        Dim resultadoExecucao As ResultadoExecucao
        Dim validaHistorico As ValidaHistoricoTabelas
        Dim funcEmpresa As FuncaoEmpresa
        Dim listaPropAIgnorar As List(Of String)
        Dim funcao As Funcao
        Dim funcaoEmpresa As FuncaoEmpresa
        Dim infoFuncaoBD As FuncaoInfo
        Dim infoFuncaoEmpresaBD As FuncaoEmpresaInfo
        Dim infoHistorico As HistoricoFuncaoEmpresa
        Try
            funcaoEmpresa = New FuncaoEmpresa
            funcEmpresa = New FuncaoEmpresa
            infoHistorico = New HistoricoFuncaoEmpresa
            funcao = New Funcao
            infoFuncaoEmpresaBD = New FuncaoEmpresaInfo
            infoFuncaoBD = New FuncaoInfo
            validaHistorico = New ValidaHistoricoTabelas()

            resultadoExecucao = New ResultadoExecucao
            tx.BeginTransaction()

            funcEmpresa.ConsultarFuncaoEmpPorFuncao(infoFuncaoNova.Num_Func)

            infoFuncaoBD = funcao.ConsultarFuncaoPorChave(infoFuncaoNova.Num_Func)

            ' Key and audit fields are excluded from the comparison, so a change limited to these
            ' fields does not by itself cause the general function to be rewritten.
            listaPropAIgnorar = New List(Of String) From {"Num_Func", "Anexos_Func", "UsrCad_Func", "DataCad_Func", "UsrAlt_Func", "DataAlt_Func"}

            ' The general function is only written when the comparison helper returns True for the
            ' new object against the one read from the database.
            If ComparacaoObjetos.ComparaPropriedadesDosObjetosComListaAIgnorar(infoFuncaoNova, infoFuncaoBD, listaPropAIgnorar) Then

                resultadoExecucao = Me.GravarFuncao(infoFuncaoNova)
                If Not resultadoExecucao.Sucesso Then
                    tx.RollbackTransaction()
                    resultadoExecucao.Mensagem = "Erro ao gravar função geral."
                    resultadoExecucao.Sucesso = False
                    Return resultadoExecucao
                End If

                listaPropAIgnorar = Nothing

            End If

            If infoFuncaoEmpresaNova IsNot Nothing Then


                ' Validation runs after the general function may already have been written in this
                ' transaction, so a rejection here also rolls back that write.
                resultadoExecucao = Me.ValidaFuncaoEmpresa(infoFuncaoEmpresaNova)

                If Not resultadoExecucao.Sucesso Then
                    tx.RollbackTransaction()
                    Return resultadoExecucao
                End If

                resultadoExecucao = Me.GravarFuncaoEmpresa(infoFuncaoEmpresaNova)
                If Not resultadoExecucao.Sucesso Then
                    tx.RollbackTransaction()
                    resultadoExecucao.Mensagem = "Erro ao gravar função específica da empresa."
                    resultadoExecucao.Sucesso = False
                    Return resultadoExecucao
                End If
            End If

            ' Sucesso is forced to True after the commit, overriding whatever the last step
            ' returned.
            tx.CommitTransaction()
            resultadoExecucao.Sucesso = True

            Return resultadoExecucao
        Catch ex As Exception
            ' Any exception rolls back every write made since BeginTransaction and is then
            ' rethrown to the caller.
            tx.RollbackTransaction()
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Creates a per-company record for every selected function in every selected company. The
    ''' checks run in order (functions, companies, start date) and the first one that fails returns.
    ''' Each pair goes through Gravar, which runs its own transaction, so a failing pair does not
    ''' undo pairs already saved; for example, 2 companies and 3 functions mean 6 separate Gravar
    ''' calls.
    ''' </summary>
    Public Function DuplicarFuncoes(dataInicio As String, dataTermino As String, usuario As String) As ResultadoExecucao
        Try
            Dim funcEmpresa As New FuncaoEmpresaInfo
            Dim resultadoExecucao As New ResultadoExecucao
            Dim gerEmpresa As New GerEmpresas
            If _listaFuncoes Is Nothing Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = "Não foram selecionadas funções para duplicar."
                Return resultadoExecucao
            End If

            If _listaEmpresas Is Nothing Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = "Não foram selecionadas empresas para duplicar as funções."
                Return resultadoExecucao
            End If

            If dataInicio = "" Then
                resultadoExecucao.Sucesso = False
                resultadoExecucao.Mensagem = "O preenchimento do período de início é obrigatório."
                Return resultadoExecucao
            End If

            Dim houveFalha As Boolean = False
            ' Companies form the outer loop, so every function is written for the first company
            ' before the second company begins.
            For Each empresa As EmpresasInfo In _listaEmpresas
                For Each funcao As FuncaoInfo In _listaFuncoes
                    ' One FuncaoEmpresaInfo instance is reused for all pairs. The columns listed
                    ' here are rewritten on each pass, and DataTermino and Anexos are nulled first
                    ' so values from the previous pair do not carry over.
                    With funcEmpresa
                        .NumFunc_FunEmp = funcao.Num_Func
                        .CodEmp_FunEmp = empresa.Codigo_emp
                        .DataInicio_FunEmp = dataInicio
                        .Descricao_FunEmp = funcao.Descricao_Func
                        .CodCbo_FunEmp = funcao.CodCbo_Func
                        ' The end date is cleared and then set only when dataTermino is non-empty,
                        ' so a blank input leaves an open-ended record.
                        .SetColumnNull(.ColumnNames.DataTermino_FunEmp)
                        If Not String.IsNullOrEmpty(dataTermino) Then
                            .DataTermino_FunEmp = dataTermino
                        End If
                        .DataAlt_FunEmp = DateTime.Now
                        .UsrAlt_FunEmp = usuario
                        .AtInat_FunEmp = enumAtInat.Ativo
                        .SetColumnNull(.ColumnNames.Anexos_FunEmp)
                    End With

                    Dim resultadoPar As ResultadoExecucao = Gravar(funcao, funcEmpresa, usuario)
                    If Not resultadoPar.Sucesso Then
                        houveFalha = True
                        If Not String.IsNullOrEmpty(resultadoPar.Mensagem) Then
                            resultadoExecucao.AddMensagem(resultadoPar.Mensagem)
                        End If
                        ' Added for every failed pair after any message from Gravar, for example
                        ' "Erro ao duplicar a função 5 (X) para a empresa 2 (Y)." built from the
                        ' pair's numbers and descriptions.
                        resultadoExecucao.AddMensagem($"Erro ao duplicar a função {funcEmpresa.NumFunc_FunEmp & " (" & funcEmpresa.Descricao_FunEmp & ")"} para a empresa {funcEmpresa.CodEmp_FunEmp & " (" & empresa.Desc_emp & ")"}.")
                    End If
                    ' Once any pair fails, houveFalha stays True, so Sucesso remains False for the
                    ' rest of the loop even when later pairs succeed.
                    resultadoExecucao.Sucesso = Not houveFalha
                Next
            Next
            Return resultadoExecucao
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Adds a function to the duplication list only when ConsultarFuncaoPorChave finds it. There is
    ''' no duplicate check, so adding the same number twice makes DuplicarFuncoes save that pair
    ''' twice per company.
    ''' </summary>
    Public Sub AdicionaFuncaoNaLista(numeroFuncao As Integer)
        Try
            Dim funcao As New Funcao
            Dim funcaoInfo As New FuncaoInfo
            If _listaFuncoes Is Nothing Then
                _listaFuncoes = New List(Of FuncaoInfo)
            End If
            funcaoInfo = funcao.ConsultarFuncaoPorChave(numeroFuncao)
            If funcaoInfo IsNot Nothing Then
                _listaFuncoes.Add(funcaoInfo)
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Adds a company to the duplication list only when the lookup returns at least one row. Like
    ''' the function list, it does not skip duplicates.
    ''' </summary>
    Public Sub AdicionaEmpresaNaLista(codigoEmpresa As Integer)
        Try
            Dim empresa As New Empresas
            Dim gerEmpresa As New GerEmpresas
            If _listaEmpresas Is Nothing Then
                _listaEmpresas = New List(Of EmpresasInfo)
            End If
            empresa = gerEmpresa.ConsultarEmpresaChave(codigoEmpresa)
            If empresa.RowCount > 0 Then
                _listaEmpresas.Add(empresa.GetInfoData())
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sets the list back to Nothing as well as clearing it, so DuplicarFuncoes reports "no
    ''' selection" until new functions are added.
    ''' </summary>
    Public Sub LimparListaFuncoes()
        Try
            If _listaFuncoes IsNot Nothing Then
                _listaFuncoes.Clear()
                _listaFuncoes = Nothing
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Resets the company list to Nothing, with the same effect on DuplicarFuncoes as
    ''' LimparListaFuncoes.
    ''' </summary>
    Public Sub LimparListaEmpresas()
        Try
            If _listaEmpresas IsNot Nothing Then
                _listaEmpresas.Clear()
                _listaEmpresas = Nothing
            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub

#Region " Métodos de Implementação eSocial "

    ''' <summary>
    ''' Fills the given history object from a per-company record and a confirmed event, then returns
    ''' that same object. Optional columns are nulled first and copied only when the source has a
    ''' value, which clears stale data when a loaded history row is reused. UsrAlt takes the
    ''' record's user, then the usuario argument, and otherwise stays null; DataAlt falls back to
    ''' the current time. Num_HFunEmp is not touched, so a loaded row keeps its key.
    ''' </summary>
    Private Function MontaInfoHistorico(infoHistorico As HistoricoFuncaoEmpresaInfo, infoFuncaoEmpresa As FuncaoEmpresaInfo, usuario As String, evento As EventoConfirmadoInfo) As HistoricoFuncaoEmpresaInfo
        Try
            With infoHistorico

                .NumFunc_HFunEmp = infoFuncaoEmpresa.NumFunc_FunEmp
                .CodEmp_HFunEmp = infoFuncaoEmpresa.CodEmp_FunEmp
                .DataInicio_HFunEmp = infoFuncaoEmpresa.DataInicio_FunEmp
                ' The action and the event sequence number come from the confirmed event, which
                ' links the history row to the event that produced it.
                .Acao_HFunEmp = evento.AcaoEvento_evtc
                .SetColumnNull(.ColumnNames.Anexos_HFunEmp)
                .CodEvento_HFunEmp = evento.NumSeq_evtc
                .AtInat_HFunEmp = infoFuncaoEmpresa.AtInat_FunEmp
                .SetColumnNull(.ColumnNames.Descricao_HFunEmp)
                If Not infoFuncaoEmpresa.IsColumnNull(infoFuncaoEmpresa.ColumnNames.Descricao_FunEmp) Then .Descricao_HFunEmp = infoFuncaoEmpresa.Descricao_FunEmp
                .SetColumnNull(.ColumnNames.CodCbo_HFunEmp)
                If Not infoFuncaoEmpresa.IsColumnNull(infoFuncaoEmpresa.ColumnNames.CodCbo_FunEmp) Then .CodCbo_HFunEmp = infoFuncaoEmpresa.CodCbo_FunEmp
                .SetColumnNull(.ColumnNames.DataTermino_HFunEmp)
                If Not infoFuncaoEmpresa.IsColumnNull(infoFuncaoEmpresa.ColumnNames.DataTermino_FunEmp) Then .DataTermino_HFunEmp = infoFuncaoEmpresa.DataTermino_FunEmp
                .SetColumnNull(.ColumnNames.UsrAlt_HFunEmp)
                If Not infoFuncaoEmpresa.IsColumnNull(infoFuncaoEmpresa.ColumnNames.UsrAlt_FunEmp) Then
                    .UsrAlt_HFunEmp = infoFuncaoEmpresa.UsrAlt_FunEmp
                ElseIf Not usuario = Nothing Then
                    .UsrAlt_HFunEmp = usuario
                End If
                If Not infoFuncaoEmpresa.IsColumnNull(infoFuncaoEmpresa.ColumnNames.DataAlt_FunEmp) Then
                    .DataAlt_HFunEmp = infoFuncaoEmpresa.DataAlt_FunEmp
                Else
                    .DataAlt_HFunEmp = Now
                End If

            End With
            Return infoHistorico
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Returns whether a new history row should be written, and may close the latest open row
    ''' first. Writing is allowed when there is no latest row, when the latest row already has an
    ''' end date, or when the new start is earlier. With equal start dates the result is False, and
    ''' a new end date is copied onto the open row instead. A later start closes the open row one
    ''' month before it (a start in month 5 ends the old row in month 4), but only after the
    ''' company's closed month.
    ''' </summary>
    Private Function ValidaDataTerminoUltimoHistorico(numeroFuncao As Integer, codigoEmpresa As Integer, infoHistoricoNovo As HistoricoFuncaoEmpresaInfo) As Boolean
        Try
            Dim funcaoEmpresaData As New HistoricoFuncaoEmpresa
            Dim funcaoEmpresaInfo As New HistoricoFuncaoEmpresaInfo
            Dim mesFechadoData As New GerEmpresas

            funcaoEmpresaInfo = funcaoEmpresaData.ConsultarUltimoHistoricoFuncaoEmpresa(numeroFuncao, codigoEmpresa)
            If funcaoEmpresaInfo IsNot Nothing AndAlso funcaoEmpresaInfo.IsColumnNull(funcaoEmpresaInfo.ColumnNames.DataTermino_HFunEmp) Then
                If funcaoEmpresaInfo.DataInicio_HFunEmp = infoHistoricoNovo.DataInicio_HFunEmp Then
                    If infoHistoricoNovo.IsColumnNull(infoHistoricoNovo.ColumnNames.DataTermino_HFunEmp) Then
                        Return False
                    Else
                        funcaoEmpresaInfo.DataTermino_HFunEmp = infoHistoricoNovo.DataTermino_HFunEmp
                        GravarHistoricoFuncaoEmpresa(funcaoEmpresaInfo)
                        Return False
                    End If

                ElseIf infoHistoricoNovo.DataInicio_HFunEmp > funcaoEmpresaInfo.DataInicio_HFunEmp Then
                    ' When the new start is not after the month returned by RetornaMesFechado, the
                    ' open row stays as it is and no new row is written.
                    If infoHistoricoNovo.DataInicio_HFunEmp > mesFechadoData.RetornaMesFechado(codigoEmpresa) Then
                        funcaoEmpresaInfo.DataTermino_HFunEmp = DateAdd(DateInterval.Month, -1, infoHistoricoNovo.DataInicio_HFunEmp)
                        GravarHistoricoFuncaoEmpresa(funcaoEmpresaInfo)
                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If
            Else
                Return True
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Updates the history after an S1040 event is confirmed; codigo is the function number as
    ''' text. When there is no per-company record for the function and the event's company, the
    ''' method returns Sucesso True without writing anything. An action that matches none of the
    ''' three cases also returns that untouched success.
    ''' </summary>
    Public Function PreparaHistoricoFuncao(eventoConf As EventoConfirmadoInfo, codigo As String, usuarioLogado As String) As ResultadoExecucao
        Try
            Dim funcaoEmpresaInfo As New FuncaoEmpresaInfo
            Dim funcaoInfo As New FuncaoInfo
            Dim funcao As New Funcao
            Dim funcaoEmpresa As New FuncaoEmpresa
            Dim resultado As New ResultadoExecucao

            Dim data_fim As New Nullable(Of Date)
            ' A null event end is turned into an empty Nullable so the history lookups treat the
            ' period as open-ended.
            If eventoConf.IsColumnNull(EventoConfirmado.ColumnNames.DataTermino_evtc) Then
                data_fim = Nothing
            Else
                data_fim = eventoConf.DataTermino_evtc
            End If

            resultado.Sucesso = True

            funcaoInfo = funcao.ConsultarFuncaoPorChave(codigo)
            funcaoEmpresaInfo = funcaoEmpresa.ConsultarFuncaoEmpPorChave(codigo, eventoConf.CodEmp_evtc)

            If IsNothing(funcaoEmpresaInfo) Then
                Return resultado
            End If

            Select Case eventoConf.AcaoEvento_evtc
                Case TipoAcaoConstantes.Acao_Inclusao
                    resultado = InclusaoDeHistorico(funcaoEmpresaInfo, usuarioLogado, eventoConf)
                Case TipoAcaoConstantes.Acao_Alteracao
                    Dim clasHistoria1050 As New HistoricoFuncaoEmpresa
                    Dim histFuncaoEmpresaAtual As New HistoricoFuncaoEmpresaInfo
                    histFuncaoEmpresaAtual = clasHistoria1050.ConsultarUltimoHistoricoValidoPorData(codigo, eventoConf.CodEmp_evtc, eventoConf.DataInicio_evtc, data_fim)
                    resultado = AlteracaoDeHistorico(funcaoEmpresaInfo, histFuncaoEmpresaAtual, usuarioLogado, eventoConf)
                Case TipoAcaoConstantes.Acao_Exclusao
                    ' The two-argument private overload is the one called here; it only stamps the
                    ' event on the matching history row.
                    resultado = AjustarHistoricoFuncaoAposEventoExclusao(funcaoEmpresaInfo, eventoConf)
            End Select
            Return resultado

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds a new history row from the current per-company record and writes it only when
    ''' ValidaDataTerminoUltimoHistorico allows it. A same-start-date case that merely updates the
    ''' open row's end date is therefore returned as Sucesso False.
    ''' </summary>
    Private Function InclusaoDeHistorico(infoFuncaoEmpresa As FuncaoEmpresaInfo, usuario As String, evento As EventoConfirmadoInfo) As ResultadoExecucao
        Try
            Dim infoHistorico As New HistoricoFuncaoEmpresaInfo
            Dim resultado As New ResultadoExecucao

            infoHistorico = MontaInfoHistorico(infoHistorico, infoFuncaoEmpresa, usuario, evento)

            If ValidaDataTerminoUltimoHistorico(infoFuncaoEmpresa.NumFunc_FunEmp, infoFuncaoEmpresa.CodEmp_FunEmp, infoHistorico) Then
                resultado = GravarHistoricoFuncaoEmpresa(infoHistorico)
            Else
                resultado.Sucesso = False
            End If
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the history row valid for the event's period, overwrites it with the current
    ''' per-company values and the event's action and number, and writes it back under its existing
    ''' Num_HFunEmp.
    ''' </summary>
    Private Function AlteracaoDeHistorico(infoFuncaoEmpresa As FuncaoEmpresaInfo, infoHistoricoFuncaoEmpresa As HistoricoFuncaoEmpresaInfo, usuario As String, evento As EventoConfirmadoInfo) As ResultadoExecucao
        Try
            Dim infoHistorico = New HistoricoFuncaoEmpresaInfo
            Dim histFuncaoEmpresa As New HistoricoFuncaoEmpresa
            Dim result As New ResultadoExecucao

            Dim data_fim As New Nullable(Of Date)
            If evento.IsColumnNull(EventoConfirmado.ColumnNames.DataTermino_evtc) Then
                data_fim = Nothing
            Else
                data_fim = evento.DataTermino_evtc
            End If

            infoHistorico = histFuncaoEmpresa.ConsultarUltimoHistoricoValidoPorData(infoFuncaoEmpresa.NumFunc_FunEmp, CInt(infoFuncaoEmpresa.CodEmp_FunEmp), evento.DataInicio_evtc, data_fim)
            infoHistorico = MontaInfoHistorico(infoHistorico, infoFuncaoEmpresa, usuario, evento)
            result = GravarHistoricoFuncaoEmpresa(infoHistorico)
            Return result
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Handles a confirmed exclusion with restoration. When the latest history row starts on the
    ''' event's start date and is not itself an exclusion, the valid row is marked with the event's
    ''' action, and the function and per-company record are rebuilt from it, all within one
    ''' transaction. Otherwise only the event number and action are stamped on the valid row.
    ''' transacaoIniciada lets the Catch roll back only a transaction this method began.
    ''' </summary>
    Public Function AjustarHistoricoFuncaoAposEventoExclusao(infoFuncao As FuncaoInfo, infoFuncaoEmpresa As FuncaoEmpresaInfo, usuario As String, evento As EventoConfirmadoInfo) As ResultadoExecucao
        Dim tx As TransactionMgr = Nothing
        Dim transacaoIniciada As Boolean = False
        Try
            tx = TransactionMgr.ThreadTransactionMgr
            Dim infoHistorico = New HistoricoFuncaoEmpresaInfo
            Dim histFuncaoEmpresa As New HistoricoFuncaoEmpresa
            Dim result As New ResultadoExecucao

            Dim data_fim As New Nullable(Of Date)
            If evento.IsColumnNull(EventoConfirmado.ColumnNames.DataTermino_evtc) Then
                data_fim = Nothing
            Else
                data_fim = evento.DataTermino_evtc
            End If

            infoHistorico = histFuncaoEmpresa.ConsultarUltimoHistoricoFuncaoEmpresa(infoFuncaoEmpresa.NumFunc_FunEmp, infoFuncaoEmpresa.CodEmp_FunEmp)

            If infoHistorico.DataInicio_HFunEmp = evento.DataInicio_evtc And infoHistorico.Acao_HFunEmp <> TipoAcaoConstantes.Acao_Exclusao Then

                ' The row restored from is the one valid for the event's period, which may differ
                ' from the latest row used in the test above.
                infoHistorico = histFuncaoEmpresa.ConsultarUltimoHistoricoValidoPorData(infoFuncaoEmpresa.NumFunc_FunEmp, evento.CodEmp_evtc, evento.DataInicio_evtc, data_fim)

                tx.BeginTransaction()
                transacaoIniciada = True

                infoHistorico.Acao_HFunEmp = evento.AcaoEvento_evtc
                result = GravarHistoricoFuncaoEmpresa(infoHistorico)
                If Not result.Sucesso Then
                    tx.RollbackTransaction()
                    Return result
                End If

                ' Copies the historical values into the caller's FuncaoInfo and FuncaoEmpresaInfo,
                ' so the caller sees the restored values after the call.
                MontaInfosFuncao(infoHistorico, infoFuncao, infoFuncaoEmpresa, usuario)
                result = GravarFuncao(infoFuncao)
                If Not result.Sucesso Then
                    tx.RollbackTransaction()
                    Return result
                End If

                result = GravarFuncaoEmpresa(infoFuncaoEmpresa)
                If Not result.Sucesso Then
                    tx.RollbackTransaction()
                    Return result
                End If

                tx.CommitTransaction()
                ' Cleared after the commit so that a later exception does not try to roll back a
                ' committed transaction.
                transacaoIniciada = False

            Else

                infoHistorico = histFuncaoEmpresa.ConsultarUltimoHistoricoValidoPorData(infoFuncaoEmpresa.NumFunc_FunEmp, evento.CodEmp_evtc, evento.DataInicio_evtc, data_fim)

                infoHistorico.CodEvento_HFunEmp = evento.NumSeq_evtc
                infoHistorico.Acao_HFunEmp = evento.AcaoEvento_evtc
                result = GravarHistoricoFuncaoEmpresa(infoHistorico)

                If Not result.Sucesso Then
                    tx.RollbackTransaction()
                    Return result
                End If

            End If

            Return result

        Catch ex As Exception
            If transacaoIniciada AndAlso tx IsNot Nothing Then
                tx.RollbackTransaction()
            End If
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Copies a history row back onto the function and per-company objects. A null end date in the
    ''' history clears the record's end date, user comes from the usuario argument, and DataAlt is
    ''' taken from the history row.
    ''' </summary>
    Private Sub MontaInfosFuncao(infoHistorico As HistoricoFuncaoEmpresaInfo, ByRef infoFuncao As FuncaoInfo, ByRef infoFuncaoEmpresa As FuncaoEmpresaInfo, usuario As String)
        Try
            With infoHistorico
                infoFuncao.Descricao_Func = .Descricao_HFunEmp
                infoFuncao.CodCbo_Func = .CodCbo_HFunEmp
                infoFuncaoEmpresa.DataInicio_FunEmp = .DataInicio_HFunEmp
                If .IsColumnNull(.ColumnNames.DataTermino_HFunEmp) Then
                    infoFuncaoEmpresa.SetColumnNull(infoFuncaoEmpresa.ColumnNames.DataTermino_FunEmp)
                Else
                    infoFuncaoEmpresa.DataTermino_FunEmp = .DataTermino_HFunEmp
                End If
                infoFuncaoEmpresa.AtInat_FunEmp = .AtInat_HFunEmp
                infoFuncaoEmpresa.UsrAlt_FunEmp = usuario
                infoFuncaoEmpresa.DataAlt_FunEmp = .DataAlt_HFunEmp
            End With
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Stamps the event's sequence number and action on the history row valid for the event's
    ''' period. When no row is found, nothing is written and a fresh, unwritten ResultadoExecucao is
    ''' returned.
    ''' </summary>
    Private Function AjustarHistoricoFuncaoAposEventoExclusao(infoFuncaoEmpresa As FuncaoEmpresaInfo, evento As EventoConfirmadoInfo) As ResultadoExecucao
        Try
            Dim infoHistorico As New HistoricoFuncaoEmpresaInfo
            Dim histFuncaoEmpresa As New HistoricoFuncaoEmpresa
            Dim resultado As New ResultadoExecucao

            Dim data_fim As New Nullable(Of Date)
            If evento.IsColumnNull(EventoConfirmado.ColumnNames.DataTermino_evtc) Then
                data_fim = Nothing
            Else
                data_fim = evento.DataTermino_evtc
            End If

            infoHistorico = histFuncaoEmpresa.ConsultarUltimoHistoricoValidoPorData(infoFuncaoEmpresa.NumFunc_FunEmp, evento.CodEmp_evtc, evento.DataInicio_evtc, data_fim)

            If Not IsNothing(infoHistorico) Then
                infoHistorico.CodEvento_HFunEmp = evento.NumSeq_evtc
                infoHistorico.Acao_HFunEmp = evento.AcaoEvento_evtc
                resultado = GravarHistoricoFuncaoEmpresa(infoHistorico)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Builds the composite record key, company first: ("12", "5") gives "12|5". Callers pass
    ''' Integer values, which Visual Basic converts to text, and the format must match
    ''' RetornaScriptSQLChaveS1040Func.
    ''' </summary>
    Public Function RetornaChaveRegistro(CodigoEmpresa As String, CodigoFuncao As String) As String
        Return CodigoEmpresa & "|" & CodigoFuncao
    End Function

    ''' <summary>
    ''' Reports whether any of five eSocial-relevant fields differ: function number, description,
    ''' CBO code, start date and end date. It returns True at the first difference. In each
    ''' condition And binds tighter than Or, so it reads as "exactly one side is null"; two null
    ''' values count as equal. For example, a stored null end date against a new end date returns
    ''' True.
    ''' </summary>
    Private Function VerificarSeExisteAlteracaoDeCamposESocial(infoAtual As FuncaoEmpresaInfo, infoBD As FuncaoEmpresaInfo) As Boolean
        Try

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.NumFunc_FunEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.NumFunc_FunEmp) Or
           Not infoAtual.IsColumnNull(infoAtual.ColumnNames.NumFunc_FunEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.NumFunc_FunEmp) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.NumFunc_FunEmp) And
            Not infoBD.IsColumnNull(infoBD.ColumnNames.NumFunc_FunEmp) Then
                    If infoAtual.NumFunc_FunEmp <> infoBD.NumFunc_FunEmp Then
                        Return True
                    End If
                End If
            End If
            If infoAtual.IsColumnNull(infoAtual.ColumnNames.Descricao_FunEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.Descricao_FunEmp) Or
        Not infoAtual.IsColumnNull(infoAtual.ColumnNames.Descricao_FunEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.Descricao_FunEmp) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.Descricao_FunEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.Descricao_FunEmp) Then
                    If Not infoAtual.Descricao_FunEmp = infoBD.Descricao_FunEmp Then
                        Return True
                    End If
                End If

            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.CodCbo_FunEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.CodCbo_FunEmp) Or
        Not infoAtual.IsColumnNull(infoAtual.ColumnNames.CodCbo_FunEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.CodCbo_FunEmp) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.CodCbo_FunEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.CodCbo_FunEmp) Then
                    If Not infoAtual.CodCbo_FunEmp = infoBD.CodCbo_FunEmp Then
                        Return True
                    End If
                End If

            End If

            If infoAtual.IsColumnNull(infoAtual.ColumnNames.DataInicio_FunEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.DataInicio_FunEmp) Or
            Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DataInicio_FunEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.DataInicio_FunEmp) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DataInicio_FunEmp) And
               Not infoBD.IsColumnNull(infoBD.ColumnNames.DataInicio_FunEmp) Then

                    If infoAtual.DataInicio_FunEmp <> infoBD.DataInicio_FunEmp Then
                        Return True
                    End If
                End If
            End If


            If infoAtual.IsColumnNull(infoAtual.ColumnNames.DataTermino_FunEmp) And Not infoBD.IsColumnNull(infoBD.ColumnNames.DataTermino_FunEmp) Or
           Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DataTermino_FunEmp) And infoBD.IsColumnNull(infoBD.ColumnNames.DataTermino_FunEmp) Then
                Return True
            Else
                If Not infoAtual.IsColumnNull(infoAtual.ColumnNames.DataTermino_FunEmp) And
                   Not infoBD.IsColumnNull(infoBD.ColumnNames.DataTermino_FunEmp) Then
                    If Not infoAtual.DataTermino_FunEmp = infoBD.DataTermino_FunEmp Then
                        Return True
                    End If
                End If
            End If

            Return False

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Set by Dispose(Boolean) so that later calls can tell the instance was already disposed.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ''' <summary>
    ''' Only records that disposal happened; the function and company lists held in the fields are
    ''' left as they are.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub
#End Region

    ' Este código foi adicionado por Visual Basic para implementar corretamente o padrão descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
    End Sub

#End Region

End Class
