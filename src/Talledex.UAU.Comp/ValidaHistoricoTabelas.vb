' Decides whether a company's history data may be recorded, based on its eSocial start-date
' settings. It also clamps a history validity start date so it is not earlier than the company's
' start date for a chosen eSocial phase. The first method applies the phase-1 date check only once
' an S1000 event is confirmed for the company. The second reads the company's per-phase start
' dates and moves the caller's date forward through its ByRef argument. Both rethrow any exception
' to the caller.
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Repositorio

<Microsoft.VisualBasic.ComClass()> Public Class ValidaHistoricoTabelas

    Public Sub ValidacaoGeracaoHistorico(ByVal codigoEmpresa As Integer, ByVal inicioValidade As Date,
                                          ByRef blnGravDados As Boolean)
        Dim resultadoExecucao As New ResultadoExecucao
        Dim evento As New EventoConfirmado
        Dim BE As BusinessEntity

        Try
            resultadoExecucao.Sucesso = True

            ' Defaults to allowing the write, so the flag stays True unless the phase-1 date check
            ' below fails.
            blnGravDados = True

            BE = evento.ConsultaEventoConfirmado(codigoEmpresa, TipoEvento.EnumeradorEventosEsocial.S1000.Codigo)

            ' With no confirmed S1000 event for the company, no date restriction applies and the
            ' write is allowed.
            If BE.RowCount = 0 Then
                blnGravDados = True
            Else
                Dim classGerEsocialEventos As New GerESocialEventos
                ' está usando metodo de validação fixo ao passar o valor 1: DataInicioESocial - Repositorio.EmpresaESocial.Table.DtInicioF1
                If classGerEsocialEventos.ValidandoDataInicioESocial(codigoEmpresa, inicioValidade, 1) = True Then
                    blnGravDados = True
                Else
                    blnGravDados = False
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when inicioValidade was moved forward; a null phase date, a date not
    ''' strictly later, or a phase outside 1 to 4 returns False and leaves the date unchanged.
    ''' </summary>
    Public Function AlterandoDataValidadeHistorico(ByVal codEmpresa As Integer, ByRef inicioValidade As Date,
                                                  Optional faseESocial As Integer = 1) As Boolean
        Dim empresaESocialInfo As New EmpresaESocialInfo
        Dim gerEmpresaESocial As New GerEmpresaESocial
        Try
            Dim retorno As Boolean = False
            empresaESocialInfo = New EmpresaESocialInfo()
            empresaESocialInfo = gerEmpresaESocial.ConsultarEmpresaESocial(codEmpresa) _
                                     .GetInfoData

            Select Case faseESocial
                Case 1
                    ' Example: if the phase-1 start date is one month after inicioValidade,
                    ' inicioValidade becomes that date and True is returned, while an equal date
                    ' fails the strict comparison.
                    If (empresaESocialInfo.IsColumnNull(empresaESocialInfo.ColumnNames.DtInicioF1_empes) = False AndAlso
                    empresaESocialInfo.DtInicioF1_empes > inicioValidade) Then
                        inicioValidade = empresaESocialInfo.DtInicioF1_empes
                        Return True
                    End If
                Case 2
                    If (empresaESocialInfo.IsColumnNull(empresaESocialInfo.ColumnNames.DtInicioF2_empes) = False AndAlso
                    empresaESocialInfo.DtInicioF2_empes > inicioValidade) Then
                        inicioValidade = empresaESocialInfo.DtInicioF2_empes
                        Return True
                    End If
                Case 3
                    If (empresaESocialInfo.IsColumnNull(empresaESocialInfo.ColumnNames.DtInicioF3_empes) = False AndAlso
                    empresaESocialInfo.DtInicioF3_empes > inicioValidade) Then
                        inicioValidade = empresaESocialInfo.DtInicioF3_empes
                        Return True
                    End If

                Case 4
                    If (empresaESocialInfo.IsColumnNull(empresaESocialInfo.ColumnNames.DtInicioF4_empes) = False AndAlso
                     empresaESocialInfo.DtInicioF4_empes > inicioValidade) Then
                        inicioValidade = empresaESocialInfo.DtInicioF4_empes
                        Return True
                    End If
            End Select

            ' Reached when no phase branch changed the date, so this is always False.
            Return retorno
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
