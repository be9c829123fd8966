' Decides whether an order's type may be changed by running checks in a fixed order and returning
' the first failure as a ResultadoExecucao. The constructor captures the order, the user's login,
' the target type, and an item number and input code. Only the lead-time check reads the item
' number and input code. The checks cover the user's permission, that the order is not a purchase
' requisition, that it still has items that are not deleted, extra permission for emergency
' orders, and that no item is tied to a quotation or approval. An emergency order moving to type 0
' must also meet the lead time.
Imports System.Text
Imports Talledex.UAU.Repositorio
Imports Talledex.UAU.Comp
Imports Talledex.UAU.Helper

Imports Talledex.UAU.Comp.Seguranca

Namespace Pedidos
''' <summary>
''' A simple pair of an index and an option text, exposed to COM through ComClass.
''' </summary>
<ComClass()>
Public Class TipoOpcoesInfo
    Public Property indice As Integer
    Public Property opcao As String
End Class
Public Class ValidacaoPedido
    Private _infoPedido As PedidosInfo = New PedidosInfo
    Private infoItensPedido As ItensCot_tempInfo = New ItensCot_tempInfo
    Private _login As String
    Private _novoTipo As Integer
    Private _itemPed_temp As Integer
    Private _insumo_temp As String
    ''' <summary>
    ''' These values are compared against the order's Tipo_ped column. eEmergencial (6) triggers the
    ''' extra permission and lead-time checks, and a target type of 0 (eMaterial) is the one that
    ''' triggers the lead-time check.
    ''' </summary>
    Public Enum enTipoPedido
        eMaterial = 0
        eAdiantamento = 1
        eServico = 2
        ePatrimonio = 3
        eContratoMaterial = 4
        eFrete = 5
        eEmergencial = 6
        eManutPatrimonio = 7
    End Enum
    Public Sub New(infoPedido As PedidosInfo, usuario As String, novoTipo As Integer, itemPedido As Integer, codigoInsumo As String)
        _infoPedido = infoPedido
        _login = usuario
        _novoTipo = novoTipo
        _itemPed_temp = itemPedido
        _insumo_temp = codigoInsumo
    End Sub
    ''' <summary>
    ''' Each check returns as soon as it fails, so later checks (database queries included) run only
    ''' for orders that passed the earlier ones. When every check passes, ret is the result of the
    ''' last check that ran.
    ''' </summary>
    Public Function ValidarAlterarTipoDoPedido() As ResultadoExecucao
        Dim ret As New ResultadoExecucao
        Try
            'Validaçao 1
            ret = ValidarPermissao(Comp.EnumPermissaoUAU.Alteracao, "ALPEDIDO", _login)
            If Not ret.Sucesso Then Return ret
            'Validacao 2
            If Not ValidarSePedidoRequisicaoCompra() Then
                ret.Sucesso = False
                ret.Mensagem = String.Format("Ação inválida. O pedido {0} é do tipo requisição de compra.", _infoPedido.Cod_ped)
                Return ret
            End If
            ' Validação 3 
            ret = ValidarSeItensExcluidosPedido()
            If Not ret.Sucesso Then
                Return ret
            End If
            ' Validacao 4
            If _infoPedido.GetValueColumn("Tipo_ped") = enTipoPedido.eEmergencial Then
                ret = ValidarPermissao(Comp.EnumPermissaoUAU.Alteracao, "ALCOTEMERGENCIAL", _login)
                If Not ret.Sucesso Then Return ret
            End If
            'Validação 5
            ret = ValidarEstagioDosItensDoPedido()
            If Not ret.Sucesso Then Return ret
            'Validação 6

            If _infoPedido.Tipo_ped = enTipoPedido.eEmergencial And _novoTipo = 0 Then

                ret = ValidarLeadTimeConfigurado()
                If Not ret.Sucesso Then
                    Return ret
                Else
                    Return ret
                End If
            End If
            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Asks GerPermissoes whether the login holds the given permission for the program code, and
    ''' copies the answer into Sucesso. The denial text is copied only when permission is refused.
    ''' </summary>
    Public Function ValidarPermissao(permissao As Comp.EnumPermissaoUAU, programa As String, login As String) As ResultadoExecucao
        Dim ret As New ResultadoExecucao
        Try
            Dim servComp As New GerPermissoes
            Dim ret2 As New Comp.Seguranca.ValidadePermissao
            ret2 = servComp.UsuarioPossuiPermissao(login, programa, permissao)
            ret.Sucesso = ret2.TemPermissao
            If Not ret2.TemPermissao Then
                ret.Mensagem = ret2.MensValidacao.ToString
                Return ret
            End If
            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function ValidarSePedidoRequisicaoCompra() As Boolean
        Try
            ' Returns False exactly when Tipo_ped is 8, the case the caller reports as a purchase
            ' requisition.
            Return Not (_infoPedido.Tipo_ped = 8)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Private Function ValidarSeItensExcluidosPedido() As ResultadoExecucao
        Dim ret As New ResultadoExecucao
        Dim sSQL As New Text.StringBuilder
        Dim itensTempPed As New Global.Talledex.UAU.Repositorio.Pedidos
        Try
            ' Apostrophes in the obra code are doubled so that the value stays inside its quoted
            ' SQL literal. The filter Excluido_temp = 0 keeps only items that have not been
            ' deleted.
            sSQL.AppendLine(String.Format(" Select * FROM ItensCot_temp WHERE Empresa_temp = {0} And Obra_temp = '{1}' AND NumPedido_temp = {2} AND Excluido_temp = 0", _infoPedido.GetValueColumn("Empresa_ped"), Convert.ToString(_infoPedido.GetValueColumn("Obra_ped")).Replace("'", "''"), _infoPedido.GetValueColumn("Cod_ped")))
            itensTempPed.loadDefaultView(sSQL.ToString)
            ' Passes if at least one item has not been deleted, and fails when the query returns
            ' no rows.
            ret.Sucesso = itensTempPed.RowCount > 0
            If Not ret.Sucesso Then
                ret.Mensagem = String.Format("Ação inválida. O pedido {0} está com os todos os itens excluídos.", _infoPedido.Cod_ped)
            End If
            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function
    Private Function ValidarEstagioDosItensDoPedido() As ResultadoExecucao
        Dim ret As New ResultadoExecucao
        Dim sSql As New StringBuilder
        Dim itensTemp As New ItensCot_temp
        Dim aprovPed As New AprovacaoPedMat
        Try
            itensTemp.Consultar(_infoPedido.GetValueColumn("Empresa_ped"), _infoPedido.GetValueColumn("Obra_ped"), _infoPedido.GetValueColumn("Cod_ped"))
            ' Any row found for this order means items are linked to a quotation, so the check
            ' passes only on zero rows. The approval lookup runs only after that.
            ret.Sucesso = (itensTemp.RowCount = 0)

            If Not ret.Sucesso Then
                ret.Mensagem = String.Format("O pedido {0} não pode ser alterado, pois contém itens vinculados à uma cotação.", _infoPedido.GetValueColumn("Cod_ped"))
                Return ret
            Else
                aprovPed.Consultar(_infoPedido.GetValueColumn("Empresa_ped"), _infoPedido.GetValueColumn("Obra_ped"), _infoPedido.GetValueColumn("Cod_ped"))
                If aprovPed.RowCount > 0 Then
                    ret.Sucesso = False
                    ret.Mensagem = String.Format("O pedido {0} não pode ser alterado, pois existe aprovação para o mesmo.", _infoPedido.GetValueColumn("Cod_ped"))

                End If
            End If
            Return ret
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function ValidarLeadTimeConfigurado() As ResultadoExecucao
        Dim ret As New ResultadoExecucao
        Dim servLeadTime As New GerLeadTime
        Dim diasLeadTime As Integer
        Dim defConfig As New GerConfiguracoesUAU
        Dim dataEntrega As Date = Nothing
        Dim rsItensPed As ItensCot_temp

        Dim servItensTemp As New GerItensCotacao
        Try

            ' The per-obra lead time comes first. A value of 0 means none is set for the obra,
            ' which falls back to the general setting. Its default of "-1" leaves the check off
            ' when that setting is absent too.
            diasLeadTime = servLeadTime.ConsultarDiasLeadTimeUFPorObra(_infoPedido.GetValueColumn("Empresa_ped"), _infoPedido.GetValueColumn("Obra_ped"), Comp.Enumeradores.TipoLeadTime.Obra)
            If diasLeadTime = 0 Then
                diasLeadTime = defConfig.ConsultarConfigGerais("ConfGeral", "WDiasEntregaPedido", "-1")
            End If
            ' Any lead time of zero or less skips the date check and passes.
            If diasLeadTime <= 0 Then
                ret.Sucesso = True
                Return ret
            Else
                ' Example: with a lead time of 5 days, the earliest acceptable delivery date is
                ' today plus 5. An item due in 3 days fails, and one due in 5 days passes.
                dataEntrega = DateAdd(DateInterval.Day, diasLeadTime, Date.Today)

                rsItensPed = servItensTemp.ConsultarItensCot_Temp(_infoPedido.GetValueColumn("Empresa_ped"), _infoPedido.GetValueColumn("Obra_ped"), _infoPedido.GetValueColumn("Cod_ped"), _insumo_temp, _itemPed_temp)

                ' The For loop only counts rows. The current row is the recordset's DefaultView
                ' cursor, which MoveNext advances at the end of each pass.
                For idx As Integer = 0 To rsItensPed.RowCount - 1

                    ' Both dates go through ToShortDateString and CDate, so they are compared by
                    ' day and the time of day is ignored.
                    If CDate(rsItensPed.DefaultView.Fields("DtEntrega_temp").Value.ToShortDateString) < CDate(dataEntrega.ToShortDateString) Then
                        ret.Mensagem = String.Format("O pedido emergencial {0} não pode ser alterado, pois sua data de entrega é menor que o prazo definido no Lead time.", _infoPedido.Cod_ped)
                        Return ret
                    End If
                    rsItensPed.DefaultView.MoveNext()
                Next
                ret.Sucesso = True
                Return ret
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function

End Class
End Namespace
