''' <summary>
''' Classe utilizada na troca de dados entre as camadas de 
''' negocio e camada de interface, referente às aprovações de faturamento direto
''' </summary>
<System.Runtime.InteropServices.ClassInterfaceAttribute(System.Runtime.InteropServices.ClassInterfaceType.AutoDual)> _
Public Class DtoDadosAprovacaoFaturamentoDireto
    Inherits DtoAprovacao
    Implements IDisposable
#Region "MÉTODOS"

#Region "Excluir aprovações não concluidas"
    ''' <summary>
    ''' Deletes, for one company, the approval rows of material and service orders whose temporary
    ''' quote items are still unconfirmed (Confirmado = 0) and whose purchase requests have origin 3
    ''' or 4. It skips any work that has an AprovEmpresa row of type 10 with a structure number
    ''' above zero, or an ObraAprovacoes row with NumAprovFaturamentoDireto_oa of zero or more. The
    ''' outcome goes into the caller's resultado object instead of being returned.
    ''' </summary>
    Public Sub ExcluirAprovacaoNaoConcluida(codigoEmpresa As Integer, resultado As ResultadoExecucao)
        Try
            Dim sqlCliente As New DAL.SqlClientEntity
            'Aprovação para materiais
            Dim sql As String = String.Empty
            ' The material delete keeps only orders with Tipo_ped 8. It matches each approval row
            ' to its temporary item by company, work, input, order number and order item.
            ' codigoEmpresa is an Integer, so it is placed in the SQL text without quotes.
            sql = String.Format("DELETE FROM AprovacaoPedMat
                     FROM AprovacaoPedMat
               INNER JOIN Pedidos AS p
                       ON AprovacaoPedMat.Empresa_ApPedM = p.Empresa_ped
                      AND AprovacaoPedMat.Obra_ApPedM = p.Obra_ped
                      AND AprovacaoPedMat.NumPedido_ApPedM = p.cod_ped
                      AND p.Tipo_ped = 8
               INNER JOIN RequisicaoCompra 
                       ON Empresa_ReqComp = Empresa_ped 
                      AND Obra_ReqComp = Obra_ped AND NumPed_ReqComp = cod_ped 
                      AND Origem_ReqComp IN (3, 4)
               INNER JOIN ItensCot_temp ON  ItensCot_temp.Empresa_temp = AprovacaoPedMat.Empresa_ApPedM 
                      AND ItensCot_temp.Obra_temp = AprovacaoPedMat.Obra_ApPedM
                      AND ItensCot_temp.Insumo_temp = AprovacaoPedMat.Insumo_ApPedM
                      AND ItensCot_temp.NumPedido_temp = AprovacaoPedMat.NumPedido_ApPedM
                      AND ItensCot_temp.ItemPed_Temp = AprovacaoPedMat.ItemPed_ApPedM
                    WHERE ItensCot_temp.Empresa_temp = {0}  AND ItensCot_temp.Confirmado_temp = 0 
                      AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = ItensCot_temp.Empresa_temp  And ap2.Obra_ApEmp = ItensCot_temp.Obra_temp And ap2.Tipo_ApEmp = 10 AND NumEstruturaAprovacao_ApEmp > 0 )
                      AND NOT EXISTS(SELECT NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = ItensCot_temp.Empresa_temp And oa.Obra_oa = ItensCot_temp.Obra_temp And NumAprovFaturamentoDireto_oa >= 0) ", codigoEmpresa)

            ' Material approvals are removed first, then service approvals, through the same
            ' client instance.
            sqlCliente.ExecuteSql(sql)
            ' The service delete joins RequisicaoCompra directly by company, work and order
            ' number, with no Pedidos type filter. It matches temporary service items by service
            ' and order number, with no item number.
            sql = String.Format("DELETE AprovacaoPedServ
                       FROM AprovacaoPedServ
                 INNER JOIN RequisicaoCompra AS r
                         ON AprovacaoPedServ.Empresa_ApPedS = r.Empresa_ReqComp
                        AND AprovacaoPedServ.Obra_ApPedS = r.Obra_ReqComp
                        AND AprovacaoPedServ.NumPedido_ApPedS = r.NumPed_ReqComp
                 INNER JOIN ItensCotServ_temp 
                         ON ItensCotServ_temp.Empresa_ServTemp = AprovacaoPedServ.Empresa_ApPedS 
                        AND ItensCotServ_temp.Obra_ServTemp = AprovacaoPedServ.Obra_ApPedS
                        AND ItensCotServ_temp.Serv_ServTemp = AprovacaoPedServ.Serv_ApPedS
                        AND ItensCotServ_temp.NumPedido_ServTemp = AprovacaoPedServ.NumPedido_ApPedS
                      WHERE ItensCotServ_temp.Empresa_ServTemp = {0}  AND ItensCotServ_temp.Confirmado_ServTemp = 0 AND Origem_ReqComp IN (3, 4)
                        AND NOT EXISTS(SELECT NULL FROM AprovEmpresa AS ap2 WHERE ap2.Empresa_ApEmp = ItensCotServ_temp.Empresa_ServTemp  And ap2.Obra_ApEmp = ItensCotServ_temp.Obra_ServTemp And ap2.Tipo_ApEmp = 10 AND NumEstruturaAprovacao_ApEmp > 0 )
                        AND NOT EXISTS(SELECT NULL FROM ObraAprovacoes As oa WHERE oa.Empresa_oa = ItensCotServ_temp.Empresa_ServTemp And oa.Obra_oa = ItensCotServ_temp.Obra_ServTemp And NumAprovFaturamentoDireto_oa >= 0)", codigoEmpresa)

            sqlCliente.ExecuteSql(sql)
            ' This is reached only after both statements run. If either one throws, the exception
            ' leaves the method and resultado is not changed here.
            resultado.Sucesso = True

        Catch ex As Exception
            ' A bare Throw rethrows with the original stack trace, so the catch block changes
            ' nothing about the failure.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Does the same two deletes for a single work and returns a new ResultadoExecucao. Unlike the
    ''' company-wide method, it has no NOT EXISTS checks on AprovEmpresa or ObraAprovacoes. It
    ''' removes unconfirmed approvals for that work whatever approval setup the work has.
    ''' </summary>
    Public Function ExcluirAprovacaoNaoConcluidaPorObra(codigoEmpresa As Integer, codigoObra As String) As ResultadoExecucao
        Try
            Dim resultado As New ResultadoExecucao
            Dim sqlCliente As New DAL.SqlClientEntity
            'Aprovação para materiais
            Dim sql As String = String.Empty
            ' codigoObra is placed inside quotes, so its single quotes are doubled first. For
            ' example, A'1 becomes 'A''1' in the statement.
            sql = String.Format("DELETE FROM AprovacaoPedMat 
                    FROM AprovacaoPedMat
              INNER JOIN Pedidos AS p
                      ON AprovacaoPedMat.Empresa_ApPedM = p.Empresa_ped
                     AND AprovacaoPedMat.Obra_ApPedM = p.Obra_ped
                     AND AprovacaoPedMat.NumPedido_ApPedM = p.cod_ped
                     AND p.Tipo_ped = 8
              INNER JOIN RequisicaoCompra ON Empresa_ReqComp = Empresa_ped AND Obra_ReqComp = Obra_ped AND NumPed_ReqComp = cod_ped AND Origem_ReqComp IN (3, 4)
                    INNER JOIN ItensCot_temp 
                    ON  ItensCot_temp.Empresa_temp = AprovacaoPedMat.Empresa_ApPedM 
                    AND ItensCot_temp.Obra_temp = AprovacaoPedMat.Obra_ApPedM  
                    AND ItensCot_temp.Insumo_temp = AprovacaoPedMat.Insumo_ApPedM 
                    AND ItensCot_temp.NumPedido_temp = AprovacaoPedMat.NumPedido_ApPedM 
                    AND ItensCot_temp.ItemPed_Temp = AprovacaoPedMat.ItemPed_ApPedM 
                    WHERE  ItensCot_temp.Empresa_temp = {0} 
                    AND ItensCot_temp.Obra_temp = '{1}'
                    AND ItensCot_temp.Confirmado_temp = 0 ", codigoEmpresa, Replace(codigoObra, "'", "''"))

            sqlCliente.ExecuteSql(sql)
            ' Same service delete as the company-wide version, narrowed to the given work by
            ' Obra_ServTemp.
            sql = String.Format("DELETE AprovacaoPedServ
                       FROM AprovacaoPedServ
                 INNER JOIN RequisicaoCompra AS r
                         ON AprovacaoPedServ.Empresa_ApPedS = r.Empresa_ReqComp
                        AND AprovacaoPedServ.Obra_ApPedS = r.Obra_ReqComp
                        AND AprovacaoPedServ.NumPedido_ApPedS = r.NumPed_ReqComp
                 INNER JOIN ItensCotServ_temp 
                         ON ItensCotServ_temp.Empresa_ServTemp = AprovacaoPedServ.Empresa_ApPedS 
                        AND ItensCotServ_temp.Obra_ServTemp = AprovacaoPedServ.Obra_ApPedS
                        AND ItensCotServ_temp.Serv_ServTemp = AprovacaoPedServ.Serv_ApPedS
                        AND ItensCotServ_temp.NumPedido_ServTemp = AprovacaoPedServ.NumPedido_ApPedS
                      WHERE ItensCotServ_temp.Empresa_ServTemp = {0} 
                        AND ItensCotServ_temp.Obra_ServTemp = '{1}'
                        AND ItensCotServ_temp.Confirmado_ServTemp = 0 AND Origem_ReqComp IN (3, 4) ", codigoEmpresa, Replace(codigoObra, "'", "''"))

            sqlCliente.ExecuteSql(sql)
            resultado.Sucesso = True
            ' A result is returned only when both deletes succeed. A failure reaches the caller as
            ' an exception, never as a result with Sucesso False.
            Return resultado
        Catch ex As Exception
            Throw
        End Try
    End Function
#End Region

#End Region

#Region "Dispose"
    ''' <summary>
    ''' Records that Dispose has run. Dispose(disposing) releases nothing here, so the flag only
    ''' marks the call.
    ''' </summary>
    Private disposedValue As Boolean ' Para detectar chamadas redundantes

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        ' The flag is set on every call, so repeated Dispose calls take the already-disposed
        ' branch.
        Me.disposedValue = True
    End Sub

    ' Esse código foi adicionado por Visual Basic para implementar corretamente o modelo descartável.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Não altere este código. Coloque o código de limpeza em Dispose(disposing As Boolean).
        Me.Dispose(True)
        ' Stops the garbage collector from running a finalizer for this instance once Dispose has
        ' been called explicitly.
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class
