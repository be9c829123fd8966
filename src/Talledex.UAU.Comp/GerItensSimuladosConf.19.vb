' Returns the corporate agreement number from the first requisition found for a quotation's
' service order items, looked up per item by its Obra_ServTemp and NumPedido_ServTemp, or zero
' when none matches.
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Composicao
Imports UAUADODB
Imports Talledex.UAU.DAL
Imports Talledex.UAU.Utils.Excel
Imports Talledex.UAU.Composicao.Excecoes

Partial Public Class GerItensSimuladosConf

#Region "Interface: IGerItensSimuladosConf"

#Region "Métodos"


#End Region

#End Region

#Region "Estrutura: UnidadeInsumo"

#End Region

#Region "Métodos Privados"

    Private Function ConsultarAcordoCorporativoEmPedidosServicoPorCotacao(ByVal empresa As Int16, ByVal cotacao As Int32) As Long
        Dim objGerItensPedidos As GerItensPedidos = New GerItensPedidos()
        Dim objGerReqCompra As GerRequisicaoCompra = New GerRequisicaoCompra()

        Dim objItemCotacao As ItensCotServ_temp

        Dim objReqCompra As RequisicaoCompra

        Dim acordoCorporativo As Integer = 0

        Try

            objItemCotacao = objGerItensPedidos.ConsultarItensPedidoServicoPorCotacao(empresa, cotacao)

            ' An empty item set skips the loop and returns zero.
            Do While objItemCotacao.DefaultView.EOF = False

                objReqCompra = objGerReqCompra.ConsultarRequisicaoPorPedidoFrete(empresa, objItemCotacao.Obra_ServTemp, objItemCotacao.NumPedido_ServTemp)

                ' Items after the first match are not checked.
                If objReqCompra.RowCount > 0 Then
                    acordoCorporativo = objReqCompra.NumAc_ReqComp
                    Exit Do
                End If

                ' Without this step the loop would never leave the current item.
                objItemCotacao.MoveNext()
            Loop

            Return acordoCorporativo
        Catch ex As Exception
            ' A bare Throw rethrows the exception with its stack trace intact.
            Throw
        End Try
    End Function

#End Region

End Class
