Imports System.Text

''' <summary>
''' Repository for job-function history per company. Every query method except loadDefaultView
''' works on a new instance, so this object's filters and rows stay unchanged.
''' </summary>
<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class HistoricoFuncaoEmpresa
    Inherits _HistoricoFuncaoEmpresa

#Region "Métodos"

    ''' <summary>
    ''' Consulta o último histórico de função de empresa de uma função.
    ''' </summary>
    ''' <param name="numeroHistorico">Número de histórico de função de empresa.</param>
    ''' <returns>Objeto da classe HistoricoFuncaoEmpresa.</returns>
    ''' <remarks></remarks>
    Function ConsultarHistoricoFuncaoEmpresaPorChave(ByVal numeroHistorico As Integer) As HistoricoFuncaoEmpresaInfo

        Try

            Dim objHistoricoFuncaoEmpresa As New HistoricoFuncaoEmpresa

            ' Filters on the history number alone, which this lookup treats as the key.
            objHistoricoFuncaoEmpresa.Where.Num_HFunEmp.Value = numeroHistorico

            objHistoricoFuncaoEmpresa.Query.Load("AND")

            ' Returns Nothing when no row matches, so callers must check before reading
            ' fields.
            If objHistoricoFuncaoEmpresa.RowCount > 0 Then
                Return objHistoricoFuncaoEmpresa.GetInfoData
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o último histórico de função de empresa de uma função.
    ''' </summary>
    ''' <param name="numeroFuncao">Número de função.</param>
    ''' <param name="codigoEmpresa">Código da Empresa.</param>
    ''' <returns>Objeto da classe HistoricoFuncaoEmpresa.</returns>
    ''' <remarks></remarks>
    Function ConsultarHistoricoFuncaoEmpresaPorFuncEmp(ByVal numeroFuncao As Integer, ByVal codigoEmpresa As Integer) As HistoricoFuncaoEmpresaInfo

        Try

            Dim objHistoricoFuncaoEmpresa As New HistoricoFuncaoEmpresa

            ' Function and company together can match several rows. No order is set, so which
            ' row's data comes back is not fixed by this query.
            objHistoricoFuncaoEmpresa.Where.NumFunc_HFunEmp.Value = numeroFuncao
            objHistoricoFuncaoEmpresa.Where.CodEmp_HFunEmp.Value = codigoEmpresa

            objHistoricoFuncaoEmpresa.Query.Load("AND")

            If objHistoricoFuncaoEmpresa.RowCount > 0 Then
                Return objHistoricoFuncaoEmpresa.GetInfoData
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o último histórico de homologação de uma empresa de dado E-Social
    ''' </summary>
    ''' <param name="codigoEmpresa">Código da Empresa</param>
    ''' <returns>Lista de objetos de HistoricoFuncaoEmpresa com o histórico de homologações da empresa</returns>
    ''' <remarks></remarks>
    Function ConsultarHistoricoHomologacaoPorEmpresa(ByVal codigoEmpresa As Integer) As HistoricoFuncaoEmpresa

        ' Separate instances keep the filters for the history table and for the event view
        ' apart.
        Dim objHistoricoFuncaoEmpresa As New HistoricoFuncaoEmpresa
        Dim objEventoPendente As New EventoPendente

        Try

            With objHistoricoFuncaoEmpresa

                ' The inner join keeps only history rows tied to an eSocial event of the same
                ' company, matching the event code to the event's sequence number.
                .Joins.Add("VW_EventosESocial", JoinParameter.enumJoinType.InnerJoin)
                .Joins("VW_EventosESocial").CodEmp_HFunEmp.JoinColumn = objEventoPendente.ColumnNames.CodEmp_evtp
                .Joins("VW_EventosESocial").CodEvento_HFunEmp.JoinColumn = objEventoPendente.ColumnNames.NumSeq_evtp

                .Where.CodEmp_HFunEmp.Value = codigoEmpresa

                ' Only events marked as the test environment (homologação) are kept.
                objEventoPendente.Where.TipoAmbiente_evtp.Value = Geral.Enumerador.enumTipoAmbiente.Homologacao

                .Query.AddWhereParemeter("VW_EventosESocial", objEventoPendente.Where.TipoAmbiente_evtp)

                .Query.Load("AND")

            End With
            ' Returns the loaded instance even when it holds no rows. Check RowCount or EOF
            ' before use.
            Return objHistoricoFuncaoEmpresa

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o último histórico de função de empresa de uma função.
    ''' </summary>
    ''' <param name="numeroFuncao">Número de função.</param>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <returns>Objeto da classe HistoricoFuncaoEmpresa.</returns>
    ''' <remarks></remarks>
    Function ConsultarUltimoHistoricoFuncaoEmpresa(ByVal numeroFuncao As Integer, ByVal codigoEmpresa As Integer) As HistoricoFuncaoEmpresaInfo

        Try

            Dim objHistoricoFuncaoEmpresa As New HistoricoFuncaoEmpresa

            Dim builder As New StringBuilder

            ' TOP 1 with descending Num_HFunEmp picks the highest history number as the latest
            ' entry.
            builder.AppendLine("SELECT TOP 1 *")
            builder.AppendLine("FROM HistoricoFuncaoEmpresa")
            ' Both values are Integer, so they are written into the SQL text unquoted.
            builder.AppendLine(String.Format("WHERE NumFunc_HFunEmp = {0}", numeroFuncao))
            builder.AppendLine(String.Format("AND CodEmp_HFunEmp = {0}", codigoEmpresa))
            builder.AppendLine("ORDER BY Num_HFunEmp DESC ")

            objHistoricoFuncaoEmpresa.LoadFromRawSql(builder.ToString)

            If objHistoricoFuncaoEmpresa.RowCount > 0 Then
                Return objHistoricoFuncaoEmpresa.GetInfoData
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o último histórico de função de empresa de uma função para uma determina data.
    ''' </summary>
    ''' <param name="numeroFuncao">Número da função.</param>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="dataInicio">Data de início do histórico.</param>
    ''' <param name="dataTermino">Data de término do histórico.</param>
    ''' <returns>Objeto da classe HistoricoFuncaoEmpresa.</returns>
    ''' <remarks></remarks>
    Function ConsultarUltimoHistoricoPorData(ByVal numeroFuncao As Integer, _
                                             ByVal codigoEmpresa As Integer, _
                                             ByVal dataInicio As Date, ByVal dataTermino As Date?) As HistoricoFuncaoEmpresaInfo

        Try

            Dim objHistoricoFuncaoEmpresa As New HistoricoFuncaoEmpresa

            Dim builder As New StringBuilder

            builder.AppendLine("SELECT TOP 1 *")
            builder.AppendLine("FROM HistoricoFuncaoEmpresa")
            builder.AppendLine(String.Format("WHERE NumFunc_HFunEmp = {0}", numeroFuncao))
            builder.AppendLine(String.Format("AND CodEmp_HFunEmp = {0}", codigoEmpresa))
            ' The date literal is written month first, so the server must read it as
            ' month/day/year.
            builder.AppendLine(String.Format("AND DataInicio_HFunEmp = '{0}'", Format(dataInicio, "MM/dd/yyyy")))

            ' Without an end date only open-ended history matches. A comparison with NULL
            ' never matches, hence IS NULL.
            If Not dataTermino.HasValue Then
                builder.AppendLine("AND DataTermino_HFunEmp IS NULL")
            Else
                builder.AppendLine(String.Format("AND DataTermino_HFunEmp = '{0}'", Format(dataTermino, "MM/dd/yyyy")))
            End If

            builder.AppendLine("ORDER BY Num_HFunEmp DESC ")

            objHistoricoFuncaoEmpresa.LoadFromRawSql(builder.ToString)

            If objHistoricoFuncaoEmpresa.RowCount > 0 Then
                Return objHistoricoFuncaoEmpresa.GetInfoData
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o último histórico de função de empresa de uma função para uma determinada data.
    ''' </summary>
    ''' <param name="numeroFuncao">Número da função.</param>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="dataInicio">Data de início do histórico.</param>
    ''' <param name="dataTermino">Data de término do histórico.</param>
    ''' <returns>Objeto da classe HistoricoFuncaoEmpresa.</returns>
    ''' <remarks></remarks>
    Function ConsultarUltimoHistoricoValidoPorData(ByVal numeroFuncao As Integer, _
                                                   ByVal codigoEmpresa As Integer, _
                                                   ByVal dataInicio As Date, ByVal dataTermino As Date?) As HistoricoFuncaoEmpresaInfo

        Try

            Dim objHistoricoFuncaoEmpresa As New HistoricoFuncaoEmpresa

            Dim builder As New StringBuilder

            With objHistoricoFuncaoEmpresa

                ' Same lookup as ConsultarUltimoHistoricoPorData, but through the query
                ' builder, with typed values instead of date literals.
                .Query.Top = 1

                .Where.CodEmp_HFunEmp.Value = codigoEmpresa
                .Where.NumFunc_HFunEmp.Value = numeroFuncao
                .Where.DataInicio_HFunEmp.Value = dataInicio
                ' Rows whose action is the delete action are left out, so history that records
                ' an exclusion is never returned.
                .Where.Acao_HFunEmp.Operator = WhereParameter.Operand.NotEqual
                .Where.Acao_HFunEmp.Value = Geral.Enumerador.enumACao.Exclusao

                ' With no end date the end column is left unfiltered.
                ' ConsultarUltimoHistoricoPorData instead requires it to be NULL.
                If Not IsNothing(dataTermino) Then
                    .Where.DataTermino_HFunEmp.Value = dataTermino
                End If

                ' Descending history number with Top 1 returns the most recent matching entry.
                .Query.AddOrderBy(.ColumnNames.Num_HFunEmp, WhereParameter.Dir.DESC)

                .Query.Load("AND")

            End With

            If objHistoricoFuncaoEmpresa.RowCount > 0 Then
                Return objHistoricoFuncaoEmpresa.GetInfoData
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Consulta o histórico de função de empresa de uma função para um determinado período.
    ''' </summary>
    ''' <param name="numeroFuncao">Número da função.</param>
    ''' <param name="codigoEmpresa">Código da empresa.</param>
    ''' <param name="dataInicio">Data de início do histórico.</param>
    ''' <returns>Objeto da classe HistoricoFuncaoEmpresa.</returns>
    ''' <remarks></remarks>
    Public Function ConsultaHistoricoNoPeriodo(ByVal numeroFuncao As Integer, ByVal codigoEmpresa As Integer, ByVal dataInicio As Date) As HistoricoFuncaoEmpresa

        Try

            Dim objHistoricoFuncaoEmpresa As New HistoricoFuncaoEmpresa

            Dim builder As New StringBuilder

            With builder
                .AppendLine("SELECT TOP 1 *")
                .AppendLine("FROM HistoricoFuncaoEmpresa ")
                .AppendLine("WHERE Acao_HFunEmp <> 3")
                .AppendLine("AND CodEmp_HFunEmp = " & codigoEmpresa)
                .AppendLine("AND NumFunc_HFunEmp = " & numeroFuncao)
                .AppendLine(String.Format("AND (DataInicio_HFunEmp <= '{0}'", Format(dataInicio, "MM/dd/yyyy")))
                .AppendLine(String.Format("AND (DataTermino_HFunEmp >= '{0}' OR DataTermino_HFunEmp IS NULL)", Format(dataInicio, "MM/dd/yyyy")) & ")")
                .AppendLine("ORDER BY Num_HFunEmp DESC")

            End With

            objHistoricoFuncaoEmpresa.LoadFromRawSql(builder.ToString)

            If objHistoricoFuncaoEmpresa.RowCount > 0 Then
                ' Returns the whole loaded object, not its info data, unlike the other lookups
                ' in this class.
                Return objHistoricoFuncaoEmpresa
            Else
                Return Nothing
            End If

        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Runs the given SQL text on this instance, replacing its loaded rows.
    ''' </summary>
    Public Sub loadDefaultView(ByVal sql As String)
        Try
            LoadFromSql(sql)

        Catch ex As Exception
            Throw
        End Try
    End Sub

#End Region

End Class
