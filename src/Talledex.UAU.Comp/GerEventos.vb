' Writes, deletes and reads rows of the Eventos log table through Repositorio.Eventos, using the
' DAL query builder in some methods and hand-built SQL text in others. MontarInfoEventos fills an
' EventosInfo with the current date and time, ready for InserirEventos to store. The remaining
' methods remove older entries for a key, check whether a process had installment exclusions, or
' list entries by period.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.DAL

<ComClass()>
Public Class GerEventos

#Region "Atualiza"

    Public Sub InserirEventos(ByVal dadosEventos As EventosInfo)
        Dim oEventos As New Repositorio.Eventos
        Try
            ' The cleaned text replaces Descricao_ev on the passed object before it is inserted.
            dadosEventos.Descricao_ev = MetodosGerais.TrocarCaracteresEspeciais(dadosEventos.Descricao_ev)
            oEventos.Insert(dadosEventos)
        Catch ex As Exception
            Throw
        Finally
            If (oEventos IsNot Nothing) Then
                oEventos = Nothing
            End If
        End Try
    End Sub
#Region "Excluir"


    Public Sub ExcluirEventosAnterioresAData(ByVal chaveEvento As String, ByVal dataLimite As DateTime)
        Dim oEvento As New Repositorio.Eventos
        Dim sql As New System.Text.StringBuilder
        Try
            sql.Append("DELETE FROM " & oEvento.QuerySource)
            ' The key is trimmed and its single quotes are doubled so the value stays inside the
            ' SQL literal. Matching is by equality, not by pattern.
            sql.Append(" WHERE Chave_ev = '" & chaveEvento.Trim().Replace("'", "''") & "'")
            ' Rows dated strictly before dataLimite are removed, while entries on dataLimite
            ' itself are kept. The date is written month first, so the database must read the
            ' literal as month/day/year.
            sql.Append(" AND Data_ev < '" & dataLimite.ToString("MM/dd/yyyy") & "'")
            'executa comando sql
            oEvento.ExecuteSql(sql.ToString)
        Catch ex As Exception
            Throw ex
        Finally
            If (oEvento IsNot Nothing) Then
                oEvento = Nothing
            End If
        End Try
    End Sub
#End Region
#End Region

#Region "Validação"

    ''' <summary>
    ''' Verifica se possui evento de exclusão de parcela em um processo
    ''' </summary>
    Public Function VerificarExclusaoParcela(ByVal CodEmpresa As String, ByVal CodProcesso As String, ByVal CodObra As String) As ResultadoExecucao
        Dim oEventos As New Repositorio.Eventos
        Dim sql As New System.Text.StringBuilder
        Dim oResultado As New ResultadoExecucao
        Try
            ' Builds two LIKE patterns that must both hold: the key starts with company, '-Proc:',
            ' process and '-', and it ends with the work code. For example, company 1, process 25
            ' and work OB01 give '1-Proc:25-%' and '%OB01', which match a key such as
            ' 1-Proc:25-x-OB01.
            Dim chave As String = "'" & Replace(CodEmpresa, "'", "''") & "-Proc:" & Replace(CodProcesso, "'", "''") & "-%'"
            Dim chaveObra As String = "'%" & Replace(CodObra, "'", "''") & "'"
            sql.Append("SELECT * ")
            sql.Append("From Eventos ")
            sql.Append("Where Evento_ev = 'Exclusão' ")
            sql.Append("And Objeto_ev = 'Processo' ")
            sql.Append("And Chave_ev Like " + chave)
            sql.Append(" And Chave_ev Like " + chaveObra)
            oEventos.loadDefaultView(sql.ToString)

            ' Sucesso is True only when no exclusion event is found. Otherwise the message names
            ' the process whose delivery cannot be cancelled.
            If (oEventos.RowCount = 0) Then
                oResultado.Sucesso = True
            Else
                oResultado.Mensagem = "Não será possível cancelar a entrega do processo(" & CodProcesso & ")," & vbCrLf &
                            "pois o processo teve a exclusão de parcela(s)."
            End If
            Return oResultado
        Catch ex As Exception
            Throw ex
        Finally
            If (oEventos IsNot Nothing) Then
                oEventos = Nothing
            End If
        End Try

    End Function

#End Region

#Region "Outros métodos"
    ''' <summary>
    ''' Monta objeto de log de eventos
    ''' </summary>
    ''' <returns>EventosInfo</returns>
    Public Function MontarInfoEventos(chave As String, objeto As String, evento As String, usuario As String, origem As String, descricaoEvento As String) As EventosInfo
        Try
            Dim oEventosInfo As New EventosInfo
            oEventosInfo.Chave_ev = chave
            oEventosInfo.Objeto_ev = objeto
            ' Data_ev keeps only the date part, while Hora_ev gets the full current timestamp;
            ' each value comes from a separate Now read.
            oEventosInfo.Data_ev = Now.Date
            oEventosInfo.Hora_ev = Now
            oEventosInfo.Evento_ev = evento
            oEventosInfo.Usuario_ev = usuario
            oEventosInfo.Origem_ev = origem
            oEventosInfo.Descricao_ev = descricaoEvento
            Return oEventosInfo
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Consulta log de eventos.
    ''' </summary>
    ''' <returns>Lista de eventos</returns>
    Public Function ConsultarLogEventos(ByVal Chave As String, ByVal DataInicio As Date, ByVal DataFim As Date) As List(Of EventosInfo)
        Dim oEventos As New Repositorio.Eventos
        Try
            ' Only the literal key "venda" is served. Any other value, including Nothing, falls to
            ' the exception below.
            Select Case Chave
                Case "venda"
                    With oEventos
                        .Where.Objeto_ev.Value = "Venda"
                        ' Both bounds go to the DAL's BetweenAnd operator on Data_ev, and the rows
                        ' are also limited to Objeto_ev 'Venda'.
                        .Where.Data_ev.BetweenBeginValue = DataInicio
                        .Where.Data_ev.BetweenEndValue = DataFim
                        .Where.Data_ev.Operator = WhereParameter.Operand.BetweenAnd
                        .Query.Load()
                    End With
                    Return oEventos.GetToList(Of EventosInfo)()
                Case Else
                    Throw New Exception("Chave não disponível para consulta - Verifique o endpoint [URI + /api/v{version}/Venda/ConsultarChavesLogDeEventos]")
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultarEventos(dataInicio As Date, dataFinal As Date, usuario As String) As Repositorio.Eventos
        Dim oEventos As New Repositorio.Eventos
        Dim sql As New System.Text.StringBuilder
        Dim where As String = ""

        Try
            ' Hora_ev is returned as text through SQL Server CONVERT style 108 (hh:mi:ss), so the
            ' loaded column holds a string rather than a datetime.
            sql.AppendLine(" SELECT Chave_ev, Objeto_ev, Data_ev, CONVERT(VARCHAR,hora_ev,108) as hora_ev, Evento_ev, Usuario_ev, Origem_ev, Descricao_ev FROM eventos ")

            ' Every user other than SUPORTE, compared case-insensitively through ToUpper, is kept
            ' from rows whose Objeto_ev is 'licença'. A Nothing usuario raises
            ' NullReferenceException here.
            If Not usuario.ToUpper.Equals("SUPORTE") Then
                sql.AppendLine(" WHERE  Objeto_ev <> 'licença' ")
            End If


            ' An unset start date becomes the lowest value the SQL Server datetime type accepts.
            If dataInicio = DateTime.MinValue Then
                dataInicio = New DateTime(1753, 1, 1)
            End If

            If dataFinal = DateTime.MinValue Then
                ' An unset end date becomes one day before DateTime.MaxValue.Date, so the
                ' AddDays(1) below still fits in DateTime instead of throwing
                ' ArgumentOutOfRangeException.
                dataFinal = DateTime.MaxValue.Date.AddDays(-1)
            End If

            ' The text contains WHERE only when the licença filter was added. In that case the
            ' date range is joined with AND; otherwise it opens the clause.
            If sql.ToString.Contains("WHERE") Then 'caso já tenha colunado o where, concatena o parâmetro
                ' The upper bound is midnight after dataFinal and is exclusive, so every time on
                ' dataFinal is included. A search for a single day therefore passes the same date
                ' as both start and end.
                where = String.Format(" AND Data_ev >= '{0}' AND Data_ev < '{1}' ", dataInicio.ToString("yyyy-MM-dd 00:00:00"), dataFinal.AddDays(1).ToString("yyyy-MM-dd 00:00:00"))
            Else
                where = String.Format(" WHERE Data_ev >= '{0}' AND Data_ev < '{1}' ", dataInicio.ToString("yyyy-MM-dd 00:00:00"), dataFinal.AddDays(1).ToString("yyyy-MM-dd 00:00:00"))
            End If

            sql.AppendLine(where.ToString)
            oEventos.loadDefaultView(sql.ToString)

            Return oEventos
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
