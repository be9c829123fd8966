Imports Talledex.UAU.DAL
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Repositorio
Imports System.Collections.Specialized

''' <summary>
''' Budget manager: approval and physical-control checks of a budget and the removal of a budget
''' management snapshot (an ABC curve with its items).
''' </summary>
Public Class GerOrcamento

    ''' <summary>
    ''' True when the budget has an approval that was not deleted (OrcamentoAprov with UsrDel_OrcAp
    ''' empty).
    ''' </summary>
    Public Function VerificarOrcamentoAprovado(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer) As Boolean
        Dim entity As New SqlClientEntity
        Dim params As New ListDictionary

        Try
            params.Add("@Empresa", empresa)
            params.Add("@Obra", codObra)
            params.Add("@NumOrc", numOrcamento)
            entity.LoadFromSql("SELECT COUNT(*) AS Qtde " &
                               "FROM OrcamentoAprov " &
                               "WHERE Empresa_OrcAp = @Empresa AND Obra_OrcAp = @Obra AND CodOrc_OrcAp = @NumOrc " &
                               "AND UsrDel_OrcAp IS NULL", params)

            Return entity.RowCount > 0 AndAlso CInt(entity.GetColumn("Qtde")) > 0
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' True when the budget is kept under physical/financial control (ControleFisico_orc).
    ''' </summary>
    Public Function VerificarControleFisicoOrcamento(ByVal empresa As Integer, ByVal codObra As String, ByVal numOrcamento As Integer) As Boolean
        Dim orcamento As New Orcamento

        Try
            With orcamento
                .Where.Empresa_orc.Value = empresa
                .Where.Obra_orc.Value = codObra
                .Where.Cod_orc.Value = numOrcamento
                .Query.Load()
            End With

            Return orcamento.RowCount > 0 AndAlso Not orcamento.IsColumnNull(Orcamento.ColumnNames.ControleFisico_orc) AndAlso orcamento.ControleFisico_orc
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Removes one budget management snapshot: the items of the ABC curve numbered numeroGestao,
    ''' then the curve.
    ''' </summary>
    Public Function ExcluirGestaoOrcamento(ByVal numeroGestao As Integer) As ResultadoExecucao
        Dim gerCurva As New GerCurvaABC
        Dim resultado As ResultadoExecucao

        Try
            resultado = gerCurva.ExcluirItensCurvaABCPorABC(numeroGestao)
            If resultado.Sucesso Then
                resultado = gerCurva.ExcluirCurvaABCPorChave(numeroGestao)
            End If

            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
