' Provides create, update, delete and query operations over Volta records, which are keyed by
' Empresa_vo, Obra_vo and Mes_vo and carry a Status_vo. The checks build on one another:
' RealizouFechamento runs the private ConsultarVoltaPorTipo query. VerificarRealizouFechamento,
' LiberarPagamentoPorObra and VerificarSeExisteMesFechadoParaSIDoProcesso then call
' RealizouFechamento, or a method that uses it, to decide whether a month counts as closed. Each
' method builds its own entity objects, and errors are rethrown to the caller.
Imports Talledex.UAU.DAL
Imports UAUADODB
Imports Talledex.UAU.Repositorio

<ComClass()>
Public Class GerVolta
    Implements IDisposable
    ''' <summary>
    ''' Chooses the comparison that ConsultarVoltaPorTipo applies to Mes_vo: equal for Mes, greater
    ''' or equal for MesESubsequentes, greater for Subsequentes.
    ''' </summary>
    Public Enum TipoVolta
        Mes = 0
        MesESubsequentes = 1
        Subsequentes = 2
    End Enum
    ''' <summary>
    ''' Only Fechado is used here, as the Status_vo filter value when a partial closing must not
    ''' count.
    ''' </summary>
    Public Enum StatusVolta
        PreFechado = 0
        Fechado = 1
    End Enum


    Public Function InserirVolta(ByVal Info As VoltaInfo) As Boolean
        Try
            Dim Obj As New Volta
            Obj.Insert(Info)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function AtualizarVolta(ByVal Info As VoltaInfo) As Boolean
        Try
            Dim Obj As New Volta
            Obj.Alter(Info)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ExcluirVolta(ByVal Empresa_vo As Short,
                                 ByVal Obra_vo As String,
                                 ByVal Mes_vo As Date
                                ) As Boolean
        Try
            Dim Obj As New Volta
            Obj.Delete(Empresa_vo, Mes_vo, Obra_vo)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ConsultarVoltaPorChave(ByVal Empresa_vo As Short,
                                 ByVal Obra_vo As String,
                                 ByVal Mes_vo As Date
                                ) As Volta
        Try
            Dim Obj As New Volta
            Obj.LoadByPrimaryKey(Empresa_vo, Mes_vo, Obra_vo)
            Return Obj
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Each argument left at its default (0 or "") adds no condition, so calling with no arguments
    ''' loads every Volta row.
    ''' </summary>
    Public Function ConsultarVolta(Optional ByVal Empresa_vo As Short = 0, Optional ByVal Obra_vo As String = "", Optional ByVal Mes_vo As String = "") As Volta
        Try
            Dim Obj As New Volta

            If Not Empresa_vo = 0 Then
                Obj.Where.Empresa_vo.Value = Empresa_vo
            End If

            If Not Obra_vo = "" Then
                Obj.Where.Obra_vo.Value = Obra_vo
            End If

            If Not Mes_vo = "" Then
                ' CDate throws on a month string it cannot parse, and the exception is rethrown.
                Obj.Where.Mes_vo.Value = CDate(Mes_vo)
            End If

            ' The conditions that were set are joined with AND.
            Obj.Query.Load("AND")
            Return Obj
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Gives the month after the latest stored Mes_vo for the company and work; with no matching
    ''' rows MAX yields NULL and the result is Nothing.
    ''' </summary>
    Public Function ConsultarProximoMesUltimoFechamento(ByVal empresa As Short, ByVal obra As String) As Date?
        Dim sloEntity As New SqlClientEntity
        Dim sql As String = String.Empty

        Try
            ' If the latest Mes_vo is the first of March, DATEADD returns the first of April.
            ' Single quotes in obra are doubled so the value stays inside its string literal.
            sql = String.Format("SELECT DATEADD(MONTH,1, MAX(Mes_vo)) AS MesPL 
	                FROM Volta 
                    WHERE Empresa_vo =  {0}
                    AND Obra_vo = '{1}'", empresa, Replace(obra, "'", "''"))
            Dim mes = sloEntity.LoadSqlRecordset(sql).Fields("MesPL").Value

            ConsultarProximoMesUltimoFechamento = If(IsDBNull(mes), Nothing, Date.Parse(mes))

        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Loads only Mes_vo. With fechamentoParcial True, rows of any status count; with False, only
    ''' Status_vo = Fechado rows match.
    ''' </summary>
    Private Function ConsultarVoltaPorTipo(ByVal tpVolta As TipoVolta, ByVal empresa As Short, ByVal obra As String, ByVal mes As Date, Optional ByVal fechamentoParcial As Boolean = True) As Volta
        Try
            Using objVolta As New Volta
                With objVolta
                    .Query.AddResultColumn("Mes_vo")
                    .Where.Empresa_vo.Value = empresa
                    .Where.Obra_vo.Value = obra
                    Select Case tpVolta
                        Case TipoVolta.Mes
                            .Where.Mes_vo.Operator = WhereParameter.Operand.Equal
                        Case TipoVolta.MesESubsequentes
                            .Where.Mes_vo.Operator = WhereParameter.Operand.GreaterThanOrEqual
                        Case TipoVolta.Subsequentes
                            .Where.Mes_vo.Operator = WhereParameter.Operand.GreaterThan
                    End Select
                    .Where.Mes_vo.Value = mes
                    If Not fechamentoParcial Then
                        .Where.Status_vo.Value = StatusVolta.Fechado
                    End If
                    .Query.Load("AND")
                End With

                Return objVolta
            End Using
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when at least one row matches the month rule chosen by tpVolta.
    ''' </summary>
    Public Function RealizouFechamento(ByVal tpVolta As TipoVolta, ByVal empresa As Short, ByVal obra As String, ByVal mes As Date, Optional ByVal fechamentoParcial As Boolean = True) As Boolean
        Dim objVolta As New Volta()

        Try
            objVolta = ConsultarVoltaPorTipo(tpVolta, empresa, obra, mes, fechamentoParcial)

            Return objVolta.RowCount > 0
        Catch
            Throw
        Finally
            If objVolta IsNot Nothing Then
                objVolta = Nothing
            End If
        End Try
    End Function

    ''' <summary>
    ''' meses is given as is to an In condition on Mes_vo, so its format must match what that where
    ''' parameter accepts.
    ''' </summary>
    Public Function RealizouFechamentoMesesDiversos(ByVal empresa As Short, ByVal obra As String, ByVal meses As String, Optional ByVal fechamentoParcial As Boolean = True) As ResultadoExecucao
        Dim objVolta As New Volta()
        Dim objResultadoExecucao As New ResultadoExecucao()

        Try
            With objVolta
                .Query.AddResultColumn("Mes_vo")
                .Where.Empresa_vo.Value = empresa
                .Where.Obra_vo.Value = obra
                .Where.Mes_vo.Operator = WhereParameter.Operand.In
                .Where.Mes_vo.Value = meses
                If Not fechamentoParcial Then
                    .Where.Status_vo.Value = StatusVolta.Fechado
                End If
                .Query.Load("AND")
            End With

            ' On a match, a header message is followed by one message per row with its month as
            ' MM/yyyy, and Sucesso is True. With no rows, Sucesso is False and no messages are
            ' added.
            If objVolta.RowCount > 0 Then
                objResultadoExecucao.AddMensagem("Fechamento foi realizado para o(s) seguinte(s) mês(es):")
                While Not objVolta.DefaultView.EOF
                    objResultadoExecucao.AddMensagem(Format(objVolta.GetColumn("Mes_vo"), "MM/yyyy"))
                    objVolta.DefaultView.MoveNext()
                End While
                objResultadoExecucao.Sucesso = True
            Else
                objResultadoExecucao.Sucesso = False
            End If

            Return objResultadoExecucao
        Catch
            Throw
        End Try
    End Function
    ''' <summary>
    ''' A month string that does not parse returns True, the same answer as a closed month.
    ''' Otherwise only the exact month is checked, and partial closings count.
    ''' </summary>
    Public Function VerificarRealizouFechamento(ByVal empresa As Integer, ByVal obra As String, ByVal mes As String) As Boolean
        Try
            Dim dtTst As DateTime
            If Not DateTime.TryParse(mes, dtTst) Then
                Return True
            End If

            ' empresa is narrowed from Integer to Short here, so values outside the Short range
            ' raise an overflow exception.
            Dim blnChecaMes As Boolean = RealizouFechamento(TipoVolta.Mes, empresa, obra, Date.Parse(mes), True)
            Return blnChecaMes

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' If the work is not found, Sucesso stays False and no message is added.
    ''' </summary>
    Public Function LiberarPagamentoPorObra(ByVal Empresa As Integer, ByVal Obra As String, ByVal Mes As String) As ResultadoExecucao
        Try
            Dim objResultadoExecucao As New ResultadoExecucao
            Dim objObras As New Obras
            Dim objVP As New VoltaProUAU
            Dim objGerObra As New GerObras
            Dim objObrasInfo As New ObrasInfo
            objResultadoExecucao.Sucesso = False

            Dim DescricaoObra As String = ""

            objObras = objGerObra.ConsultarObraChave(Empresa, Obra)
            If objObras.RowCount > 0 Then
                objObrasInfo = objObras.GetInfoData
                DescricaoObra = " - " & objObrasInfo.Descr_obr
                ' Clears MesReplanejar_obr on the in-memory info. It is saved only through
                ' AtualizarObra below, so the early return leaves the stored work unchanged.
                objObrasInfo.SetColumnNull("MesReplanejar_obr")
                ' Tests Dtfim_obr with the Mes rule, which is an equality match. A closing on the
                ' work's final month ends the call with Sucesso False and an explanatory message.
                If Me.RealizouFechamento(TipoVolta.Mes, Empresa, Obra, objObras.Dtfim_obr, True) Then objResultadoExecucao.AddMensagem("Este é o ultimo mês da Obra, portanto não será liberada para geração de novos processos!") : Return objResultadoExecucao
                objResultadoExecucao.Sucesso = True
            End If

            If objResultadoExecucao.Sucesso Then
                objGerObra.AtualizarObra(objObrasInfo)
                objResultadoExecucao.AddMensagem("Geração de processo liberada para Obra: " & Obra & DescricaoObra)
            End If

            Return objResultadoExecucao

        Catch
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Grouping by LiberaPgtoObra_vop returns one row per distinct value for the company and work.
    ''' A blank or whitespace MesFechar adds no month filter.
    ''' </summary>
    Public Function ConsultarPendenciaLiberacaoPagtoAutomaticaPorObra(ByVal Empresa As Integer, ByVal Obra As String, Optional ByVal MesFechar As String = "") As VoltaProUAU
        Try
            Dim Obj As New VoltaProUAU
            With Obj
                .Query.AddResultColumn("LiberaPgtoObra_vop")
                .Where.Empresa_vop.Value = Empresa
                .Where.Obra_vop.Value = Obra
                If (Trim(MesFechar)) <> "" Then .Where.Mes_vop.Value = MesFechar
                .Query.AddGroupBy("LiberaPgtoObra_vop")
                .Query.Load("AND")
            End With

            Return Obj
        Catch
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Walks the process disbursement rows and returns at the first row whose Empresa_cins,
    ''' Obra_cins and Mes_cins month counts as closed. An unparsable Mes_cins counts as closed too.
    ''' </summary>
    Public Function VerificarSeExisteMesFechadoParaSIDoProcesso(ByVal empresa As Short, ByVal obra As String, ByVal processo As Integer) As ResultadoExecucao
        Dim objResultExec As New ResultadoExecucao
        Dim objPlan As New GerPlanejamento
        Dim objGerVolta As New GerVolta

        Try
            Dim rsCompras = objPlan.EncontraDadosVwDesembolsoProcesso(empresa, obra, processo, 0)
            While Not rsCompras.EOF
                objResultExec.Sucesso = objGerVolta.VerificarRealizouFechamento(rsCompras.Fields("Empresa_cins").Value, rsCompras.Fields("Obra_cins").Value, rsCompras.Fields("Mes_cins").Value)
                If objResultExec.Sucesso Then Return objResultExec
                rsCompras.MoveNext()
            End While

            ' Reached when no row matched, with Sucesso False. If the recordset was empty, Sucesso
            ' keeps the value that the new ResultadoExecucao was created with.
            Return objResultExec

        Catch
            Throw
        End Try
    End Function


#Region "Disposable"
    Private disposedValue As Boolean

    ''' <summary>
    ''' Holds no resources to release. The flag only records that Dispose has already run.
    ''' </summary>
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
            End If
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        ' Suppressing finalization is harmless here, since the class defines no finalizer.
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
