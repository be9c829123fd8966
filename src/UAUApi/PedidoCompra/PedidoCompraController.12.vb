' Reclassifies emergency purchase orders in a request as material orders when any item's delivery
' date is further away than the configured lead time. The lead time is read once and then applied
' to every emergency order.
Imports System.Data.SqlClient
Imports System.Web.Http
Imports System.Web.SessionState
Imports FluentValidation
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Comp.IntegracaoMobileAPI.Auxiliar
Imports Talledex.UAU.Obras.ControleFisicoMod
Imports Talledex.UAU.Obras.ControleFisicoMod.Classes
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Repositorio.SessaoUsu
Imports UAU.AppService.Core
Imports Dradevio.Utils
Imports UAU.Reports.Services
Imports UAUADODB
Imports UAUApi.Common
Imports UAUApi.Models
Imports UAUApi.Models.PedidoCompra

Namespace PedidoCompra

    Partial Public Class PedidoCompraController
        Inherits ApiController

        ''' <summary>
        ''' The values are explicit because TipoPedido holds these numeric codes; 0 (material) is
        ''' the type an emergency order falls back to below.
        ''' </summary>
        Public Enum tipoPed
            material = 0
            adiantamento = 1
            servico = 2
            patrimonio = 3
            contratoMat = 4
            emergencial = 6
            regularizacao = 9
            complemento = 10
            servicoEmergencial = 11
            servicoRegularizacao = 12
            servicoComplemento = 13
            servicoAdiantamento = 15
            servicoContrato = 16
        End Enum

        Private Enum origemServ
            composiçõesGerais
            planilhaOrcamentaria
            planejamentoObra
        End Enum

        Private Function ValidarLeadTimePedidosEmergencias(pedidos As GerarPedidosCompraRequest) As GerarPedidosCompraRequest
            Try
                Dim pedidosEmergencia = New PedidoCompraMob
                Dim listaEmergencia = pedidos.Items.FindAll(Function(x) x.TipoPedido = tipoPed.emergencial)
                If listaEmergencia.Count = 0 Then Return pedidos
                ' Only the first emergency order's company, project and type are used to fetch the
                ' lead time, so every emergency order is checked against that single value.
                pedidosEmergencia = listaEmergencia.First()

                'Verfica se a realizar a validação de lead
                Dim diasLead As Integer

                Dim pc = New Talledex.UAU.Comp.IntegracaoMobileAPI.PedidoCompra.PedidoCompraIntegration

                diasLead = pc.RetornaDiasLeadTimePedido(pedidosEmergencia.codigoEmpresa, pedidosEmergencia.codigoObra, pedidosEmergencia.TipoPedido)

                ' A lead time of zero disables the check, and the request is returned unchanged.
                If diasLead = 0 Then Return pedidos

                ' Only emergency orders are checked.
                For Each itemPed In listaEmergencia
                    For Each item_itemPed In itemPed.itemsPedidosCompra
                        ' DateDiff counts day boundaries from now to delivery. For example, today
                        ' the 10th, delivery on the 20th and diasLead 7 gives 10 > 7, so the order
                        ' is reclassified; past delivery dates give negative counts and never
                        ' trigger.
                        If DateAndTime.DateDiff(DateInterval.Day, DateTime.Now, item_itemPed.dataEntrega) > diasLead Then
                            ' One late item is enough to reclassify the order as material, so the
                            ' rest of its items are not scanned.
                            itemPed.TipoPedido = 0
                            Exit For
                        End If
                    Next
                Next

                Return pedidos

            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class
End Namespace
