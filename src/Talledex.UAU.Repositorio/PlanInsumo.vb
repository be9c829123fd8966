' Loads PlanInsumo rows into this instance in three ways: by the full seven-part key, by the
' contract links held in ContratoPL, or from raw SQL. The contract lookup builds its query text
' and then routes it through loadDefaultView, so every path that takes SQL ends in the inherited
' LoadFromSql.
Imports UAUADODB

<System.Runtime.InteropServices.ClassInterface(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class PlanInsumo
    Inherits _PlanInsumo

    Public Sub loadDefaultView(ByVal sql As String)
        Try
            MyBase.LoadFromSql(sql)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' The arguments are passed to LoadByPrimaryKey in a different order from this method's own
    ''' parameters: insumo, contrato, empresa, item, obra, produto, servico. Keep that order if
    ''' either signature changes.
    ''' </summary>
    Sub ConsultarPlanInsumoPorChave(empresa As System.Int16, obra As String, produto As Integer, contrato As Integer, item As String, servico As String, insumo As String)
        Try
            LoadByPrimaryKey(insumo, contrato, empresa, item, obra, produto, servico)
        Catch ex As Exception
            Throw
        End Try
    End Sub

    Sub ConsultarPlanInsumoDeVinculoDeContrato(empresa As Short, contrato As Int32)
        Try
            ' Inner-joins on all seven key columns and selects only pi1 columns, so a PlanInsumo
            ' row comes back once for each ContratoPL row linked to it. For example, empresa 1 and
            ' contrato 25 yield WHERE cpl.Empresa_ContPl = 1 AND cpl.CodCont_ContPl = 25.
            Dim sqlPlanInsumo As String = String.Format("SELECT pi1.* 
                    FROM PlanInsumo pi1 
                    INNER JOIN ContratoPL cpl 
                    ON cpl.Empresa_ContPl = pi1.Empresa_pi
                    AND cpl.Obra_ContPl = pi1.Obra_pi 
                    AND cpl.Produto_ContPl = pi1.Prod_pi
                    AND cpl.Contrato_ContPl = pi1.Contrato_pi
                    AND cpl.Item_ContPl = pi1.Item_pi
                    AND cpl.Serv_ContPl = pi1.Serv_pi
                    AND cpl.Ins_ContPl = pi1.CodIns_pi
                    WHERE cpl.Empresa_ContPl = {0} 
                    AND cpl.CodCont_ContPl = {1}", empresa, contrato)

            Me.loadDefaultView(sqlPlanInsumo)
        Catch ex As Exception
            Throw
        End Try
    End Sub
End Class
